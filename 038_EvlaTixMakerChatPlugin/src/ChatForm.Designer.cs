namespace EvlaTix.MakerChatPlugin
{
    partial class ChatForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ChatForm));
            this.pnlEditor = new System.Windows.Forms.Panel();
            this.txtMsg = new System.Windows.Forms.TextBox();
            this.panel6 = new System.Windows.Forms.Panel();
            this.pnlMessageLine = new Ralvero.Common.UI.PanelEx();
            this.panel5 = new System.Windows.Forms.Panel();
            this.panel8 = new System.Windows.Forms.Panel();
            this.panel7 = new System.Windows.Forms.Panel();
            this.dgvAttachments = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.colFileName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colRemove = new System.Windows.Forms.DataGridViewImageColumn();
            this.panel9 = new System.Windows.Forms.Panel();
            this.btnAttachmentsAdd = new EvlaTix.KMLib.Controls.KmButton();
            this.panel2 = new System.Windows.Forms.Panel();
            this.btnSend = new EvlaTix.KMLib.Controls.KmButton();
            this.panel3 = new System.Windows.Forms.Panel();
            this.pnlCheck = new Ralvero.Common.UI.LinerPanel();
            this.rdoState0 = new MakerChatPlugin.StateRadioButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.rdoState4 = new MakerChatPlugin.StateRadioButton();
            this.pictureBox3 = new System.Windows.Forms.PictureBox();
            this.rdoState3 = new MakerChatPlugin.StateRadioButton();
            this.pictureBox2 = new System.Windows.Forms.PictureBox();
            this.rdoState2 = new MakerChatPlugin.StateRadioButton();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.rdoState1 = new MakerChatPlugin.StateRadioButton();
            this.kmSplitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
            this.doubleBufferPanel = new Ralvero.Common.UI.DoubleBufferPanel();
            this.pnlThreads = new Ralvero.Common.UI.PanelEx();
            this.panel13 = new Ralvero.Common.UI.LinerPanel();
            this.pnlMachineName = new System.Windows.Forms.Panel();
            this.lblMachineName = new Ralvero.Common.UI.LabelEx();
            this.label10 = new Ralvero.Common.UI.LabelEx();
            this.pnlSerialNo = new System.Windows.Forms.Panel();
            this.lblSerialNo = new Ralvero.Common.UI.LabelEx();
            this.label9 = new Ralvero.Common.UI.LabelEx();
            this.pnlControllerVersion = new System.Windows.Forms.Panel();
            this.lblControllerVersion = new Ralvero.Common.UI.LabelEx();
            this.label11 = new Ralvero.Common.UI.LabelEx();
            this.pnlLocation = new System.Windows.Forms.Panel();
            this.lblLocation = new Ralvero.Common.UI.LabelEx();
            this.label2 = new Ralvero.Common.UI.LabelEx();
            this.pnlHeader = new System.Windows.Forms.Panel();
            this.panel4 = new Ralvero.Common.UI.LinerPanel();
            this.pnlCreaterTell = new System.Windows.Forms.Panel();
            this.lblCreaterTell = new Ralvero.Common.UI.LabelEx();
            this.label3 = new Ralvero.Common.UI.LabelEx();
            this.pnlCreaterMailAddress = new System.Windows.Forms.Panel();
            this.lblCreaterMailAddress = new Ralvero.Common.UI.LabelEx();
            this.label5 = new Ralvero.Common.UI.LabelEx();
            this.pnlCreaterName = new System.Windows.Forms.Panel();
            this.lblCreaterName = new Ralvero.Common.UI.LabelEx();
            this.label7 = new Ralvero.Common.UI.LabelEx();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.toolTip = new System.Windows.Forms.ToolTip(this.components);
            this.elementHost1 = new System.Windows.Forms.Integration.ElementHost();
            this.messages = new EvlaTix.KMLib.Chats.MessageListView();
            this.pnlConfig.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlEditor.SuspendLayout();
            this.panel6.SuspendLayout();
            this.panel5.SuspendLayout();
            this.panel7.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvAttachments)).BeginInit();
            this.panel9.SuspendLayout();
            this.pnlCheck.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.doubleBufferPanel.SuspendLayout();
            this.panel13.SuspendLayout();
            this.pnlMachineName.SuspendLayout();
            this.pnlSerialNo.SuspendLayout();
            this.pnlControllerVersion.SuspendLayout();
            this.pnlLocation.SuspendLayout();
            this.pnlHeader.SuspendLayout();
            this.panel4.SuspendLayout();
            this.pnlCreaterTell.SuspendLayout();
            this.pnlCreaterMailAddress.SuspendLayout();
            this.pnlCreaterName.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.doubleBufferPanel);
            this.pnlConfig.Size = new System.Drawing.Size(350, 729);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.elementHost1);
            this.pnlMain.Controls.Add(this.pnlHeader);
            this.pnlMain.Controls.Add(this.kmSplitter1);
            this.pnlMain.Controls.Add(this.pnlEditor);
            this.pnlMain.Location = new System.Drawing.Point(360, 0);
            this.pnlMain.Size = new System.Drawing.Size(1386, 759);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 759);
            this.pnlBottom.Size = new System.Drawing.Size(1746, 0);
            // 
            // pnlEditor
            // 
            this.pnlEditor.Controls.Add(this.txtMsg);
            this.pnlEditor.Controls.Add(this.panel6);
            this.pnlEditor.Controls.Add(this.panel5);
            this.pnlEditor.Controls.Add(this.pnlCheck);
            this.pnlEditor.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlEditor.Location = new System.Drawing.Point(0, 559);
            this.pnlEditor.Name = "pnlEditor";
            this.pnlEditor.Padding = new System.Windows.Forms.Padding(7, 7, 0, 7);
            this.pnlEditor.Size = new System.Drawing.Size(1386, 200);
            this.pnlEditor.TabIndex = 0;
            // 
            // txtMsg
            // 
            this.txtMsg.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.txtMsg.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtMsg.Location = new System.Drawing.Point(7, 64);
            this.txtMsg.Multiline = true;
            this.txtMsg.Name = "txtMsg";
            this.txtMsg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtMsg.Size = new System.Drawing.Size(1068, 129);
            this.txtMsg.TabIndex = 1;
            this.txtMsg.Validated += new System.EventHandler(this.ctl_Changed);
            // 
            // panel6
            // 
            this.panel6.Controls.Add(this.pnlMessageLine);
            this.panel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel6.Location = new System.Drawing.Point(7, 49);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(1068, 15);
            this.panel6.TabIndex = 5;
            // 
            // pnlMessageLine
            // 
            this.pnlMessageLine.AutoScrollControlIntoView = true;
            this.pnlMessageLine.BackColor = System.Drawing.Color.Transparent;
            this.pnlMessageLine.BorderColor = System.Drawing.Color.Black;
            this.pnlMessageLine.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlMessageLine.BorderWidth = 0;
            this.pnlMessageLine.Curvature = 0;
            this.pnlMessageLine.Cutting = 15;
            this.pnlMessageLine.FillColor = System.Drawing.SystemColors.Window;
            this.pnlMessageLine.FillColor2 = System.Drawing.SystemColors.Window;
            this.pnlMessageLine.FillColor2Position = 0.5F;
            this.pnlMessageLine.FillColor3 = System.Drawing.Color.Empty;
            this.pnlMessageLine.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlMessageLine.Location = new System.Drawing.Point(83, 0);
            this.pnlMessageLine.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlMessageLine.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlMessageLine.MouseWheelEnabled = true;
            this.pnlMessageLine.Name = "pnlMessageLine";
            this.pnlMessageLine.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlMessageLine.SeparatorWidth = 1;
            this.pnlMessageLine.ShowHSeparator = false;
            this.pnlMessageLine.ShowVSeparator = false;
            this.pnlMessageLine.Size = new System.Drawing.Size(30, 15);
            this.pnlMessageLine.TabIndex = 0;
            this.pnlMessageLine.UseCurvatureLeftBottom = true;
            this.pnlMessageLine.UseCurvatureLeftTop = true;
            this.pnlMessageLine.UseCurvatureRightBottom = true;
            this.pnlMessageLine.UseCurvatureRightTop = true;
            this.pnlMessageLine.UseCuttingLeftBottom = false;
            this.pnlMessageLine.UseCuttingLeftTop = true;
            this.pnlMessageLine.UseCuttingRightBottom = false;
            this.pnlMessageLine.UseCuttingRightTop = true;
            // 
            // panel5
            // 
            this.panel5.AutoSize = true;
            this.panel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel5.Controls.Add(this.panel8);
            this.panel5.Controls.Add(this.panel7);
            this.panel5.Controls.Add(this.panel2);
            this.panel5.Controls.Add(this.btnSend);
            this.panel5.Controls.Add(this.panel3);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel5.Location = new System.Drawing.Point(1075, 49);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(311, 144);
            this.panel5.TabIndex = 4;
            // 
            // panel8
            // 
            this.panel8.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel8.Location = new System.Drawing.Point(0, 15);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(8, 129);
            this.panel8.TabIndex = 8;
            // 
            // panel7
            // 
            this.panel7.Controls.Add(this.dgvAttachments);
            this.panel7.Controls.Add(this.panel9);
            this.panel7.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel7.Location = new System.Drawing.Point(8, 15);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(250, 129);
            this.panel7.TabIndex = 7;
            // 
            // dgvAttachments
            // 
            this.dgvAttachments.AllowUserToAddRows = false;
            this.dgvAttachments.AllowUserToDeleteRows = false;
            this.dgvAttachments.AllowUserToResizeColumns = false;
            this.dgvAttachments.AllowUserToResizeRows = false;
            this.dgvAttachments.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvAttachments.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal;
            this.dgvAttachments.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvAttachments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvAttachments.ColumnHeadersVisible = false;
            this.dgvAttachments.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colFileName,
            this.colRemove});
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgvAttachments.DefaultCellStyle = dataGridViewCellStyle1;
            this.dgvAttachments.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvAttachments.DoubleBuffered = true;
            this.dgvAttachments.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.dgvAttachments.HideSelection = false;
            this.dgvAttachments.Location = new System.Drawing.Point(0, 32);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
            this.dgvAttachments.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvAttachments.Name = "dgvAttachments";
            this.dgvAttachments.ReadOnlyCellSkip = false;
            this.dgvAttachments.RowHeadersVisible = false;
            this.dgvAttachments.RowTemplate.Height = 30;
            this.dgvAttachments.ShowCellErrors = false;
            this.dgvAttachments.ShowEditingIcon = false;
            this.dgvAttachments.ShowRowErrors = false;
            this.dgvAttachments.Size = new System.Drawing.Size(250, 97);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvAttachments.SortOption = dataGridViewSortOption1;
            this.dgvAttachments.TabIndex = 6;
            this.dgvAttachments.UseEditMenu = false;
            this.dgvAttachments.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.RoundWhite;
            this.dgvAttachments.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvAttachments_CellClick);
            this.dgvAttachments.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvAttachments_CellContentClick);
            // 
            // colFileName
            // 
            this.colFileName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colFileName.HeaderText = "";
            this.colFileName.Name = "colFileName";
            this.colFileName.ReadOnly = true;
            this.colFileName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colRemove
            // 
            this.colRemove.HeaderText = "";
            this.colRemove.Name = "colRemove";
            this.colRemove.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colRemove.Width = 40;
            // 
            // panel9
            // 
            this.panel9.Controls.Add(this.btnAttachmentsAdd);
            this.panel9.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel9.Location = new System.Drawing.Point(0, 0);
            this.panel9.Name = "panel9";
            this.panel9.Padding = new System.Windows.Forms.Padding(0, 2, 0, 2);
            this.panel9.Size = new System.Drawing.Size(250, 32);
            this.panel9.TabIndex = 7;
            // 
            // btnAttachmentsAdd
            // 
            this.btnAttachmentsAdd.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAttachmentsAdd.BackgroundImage")));
            this.btnAttachmentsAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAttachmentsAdd.BackgroundSize = 0;
            this.btnAttachmentsAdd.DisabledImage = null;
            this.btnAttachmentsAdd.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnAttachmentsAdd.EnabledImage = null;
            this.btnAttachmentsAdd.FillColor = System.Drawing.Color.Transparent;
            this.btnAttachmentsAdd.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAttachmentsAdd.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnAttachmentsAdd.Location = new System.Drawing.Point(0, 2);
            this.btnAttachmentsAdd.Name = "btnAttachmentsAdd";
            this.btnAttachmentsAdd.Size = new System.Drawing.Size(158, 28);
            this.btnAttachmentsAdd.Style = Ralvero.Common.UI.ButtonStyle.Flat;
            this.btnAttachmentsAdd.TabIndex = 0;
            this.btnAttachmentsAdd.Text = "||添付ファイル選択||";
            this.btnAttachmentsAdd.UseVisualStyleBackColor = true;
            this.btnAttachmentsAdd.Click += new System.EventHandler(this.btnAttachmentsAdd_Click);
            // 
            // panel2
            // 
            this.panel2.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel2.Location = new System.Drawing.Point(258, 15);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(8, 129);
            this.panel2.TabIndex = 3;
            // 
            // btnSend
            // 
            this.btnSend.BackColor = System.Drawing.SystemColors.ControlDark;
            this.btnSend.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSend.BackgroundImage")));
            this.btnSend.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSend.BackgroundSize = 0;
            this.btnSend.DisabledImage = null;
            this.btnSend.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnSend.EnabledImage = null;
            this.btnSend.FillColor = System.Drawing.Color.Transparent;
            this.btnSend.FillColor2 = System.Drawing.Color.Transparent;
            this.btnSend.FlatAppearance.BorderSize = 0;
            this.btnSend.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnSend.Image = global::EvlaTix.MakerChatPlugin.Properties.Resources.Send32;
            this.btnSend.Location = new System.Drawing.Point(266, 15);
            this.btnSend.Name = "btnSend";
            this.btnSend.Size = new System.Drawing.Size(45, 129);
            this.btnSend.Style = Ralvero.Common.UI.ButtonStyle.Flat;
            this.btnSend.TabIndex = 2;
            this.toolTip.SetToolTip(this.btnSend, "||メッセージ送信||");
            this.btnSend.UseVisualStyleBackColor = false;
            this.btnSend.Click += new System.EventHandler(this.btnSend_Click);
            // 
            // panel3
            // 
            this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(311, 15);
            this.panel3.TabIndex = 4;
            // 
            // pnlCheck
            // 
            this.pnlCheck.Controls.Add(this.rdoState0);
            this.pnlCheck.Controls.Add(this.panel1);
            this.pnlCheck.Controls.Add(this.rdoState4);
            this.pnlCheck.Controls.Add(this.pictureBox3);
            this.pnlCheck.Controls.Add(this.rdoState3);
            this.pnlCheck.Controls.Add(this.pictureBox2);
            this.pnlCheck.Controls.Add(this.rdoState2);
            this.pnlCheck.Controls.Add(this.pictureBox1);
            this.pnlCheck.Controls.Add(this.rdoState1);
            this.pnlCheck.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlCheck.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlCheck.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlCheck.Header.Text = "";
            this.pnlCheck.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlCheck.Header.Visible = false;
            this.pnlCheck.Header.Width = 150;
            this.pnlCheck.Location = new System.Drawing.Point(7, 7);
            this.pnlCheck.Name = "pnlCheck";
            this.pnlCheck.Size = new System.Drawing.Size(1379, 42);
            this.pnlCheck.TabIndex = 0;
            this.pnlCheck.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlCheck.UnderlineVisible = false;
            // 
            // rdoState0
            // 
            this.rdoState0.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(45)))), ((int)(((byte)(44)))));
            this.rdoState0.CanCheck = true;
            this.rdoState0.Checked = false;
            this.rdoState0.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlCheck.SetHorizontalDock(this.rdoState0, Ralvero.Common.UI.LinerPanelHorizontalDock.LeftOrTop);
            this.rdoState0.Location = new System.Drawing.Point(780, 0);
            this.rdoState0.Name = "rdoState0";
            this.rdoState0.Padding = new System.Windows.Forms.Padding(0, 0, 0, 3);
            this.rdoState0.Size = new System.Drawing.Size(170, 42);
            this.rdoState0.State = GalleVio.Chats.ChatThreadState.DEPLOY;
            this.rdoState0.TabIndex = 20;
            this.pnlCheck.SetVerticalDock(this.rdoState0, Ralvero.Common.UI.LinerPanelVerticalDock.Fix);
            this.rdoState0.CheckedChanged += new System.EventHandler(this.ctl_Changed);
            // 
            // panel1
            // 
            this.pnlCheck.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.LeftOrTop);
            this.panel1.Location = new System.Drawing.Point(755, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(25, 42);
            this.panel1.TabIndex = 19;
            this.pnlCheck.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fix);
            // 
            // rdoState4
            // 
            this.rdoState4.BackColor = System.Drawing.Color.Gold;
            this.rdoState4.CanCheck = true;
            this.rdoState4.Checked = false;
            this.rdoState4.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlCheck.SetHorizontalDock(this.rdoState4, Ralvero.Common.UI.LinerPanelHorizontalDock.LeftOrTop);
            this.rdoState4.Location = new System.Drawing.Point(585, 0);
            this.rdoState4.Name = "rdoState4";
            this.rdoState4.Padding = new System.Windows.Forms.Padding(0, 0, 0, 3);
            this.rdoState4.Size = new System.Drawing.Size(170, 42);
            this.rdoState4.State = GalleVio.Chats.ChatThreadState.CLOSED;
            this.rdoState4.TabIndex = 18;
            this.pnlCheck.SetVerticalDock(this.rdoState4, Ralvero.Common.UI.LinerPanelVerticalDock.Fix);
            this.rdoState4.CheckedChanged += new System.EventHandler(this.ctl_Changed);
            // 
            // pictureBox3
            // 
            this.pnlCheck.SetHorizontalDock(this.pictureBox3, Ralvero.Common.UI.LinerPanelHorizontalDock.LeftOrTop);
            this.pictureBox3.Image = global::EvlaTix.MakerChatPlugin.Properties.Resources.ArrowRight30;
            this.pictureBox3.Location = new System.Drawing.Point(560, 0);
            this.pictureBox3.Name = "pictureBox3";
            this.pictureBox3.Size = new System.Drawing.Size(25, 42);
            this.pictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
            this.pictureBox3.TabIndex = 15;
            this.pictureBox3.TabStop = false;
            this.pnlCheck.SetVerticalDock(this.pictureBox3, Ralvero.Common.UI.LinerPanelVerticalDock.Fix);
            // 
            // rdoState3
            // 
            this.rdoState3.BackColor = System.Drawing.Color.DarkOrange;
            this.rdoState3.CanCheck = true;
            this.rdoState3.Checked = false;
            this.rdoState3.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlCheck.SetHorizontalDock(this.rdoState3, Ralvero.Common.UI.LinerPanelHorizontalDock.LeftOrTop);
            this.rdoState3.Location = new System.Drawing.Point(390, 0);
            this.rdoState3.Name = "rdoState3";
            this.rdoState3.Padding = new System.Windows.Forms.Padding(0, 0, 0, 3);
            this.rdoState3.Size = new System.Drawing.Size(170, 42);
            this.rdoState3.State = GalleVio.Chats.ChatThreadState.TAKING_CARE;
            this.rdoState3.TabIndex = 16;
            this.pnlCheck.SetVerticalDock(this.rdoState3, Ralvero.Common.UI.LinerPanelVerticalDock.Fix);
            this.rdoState3.CheckedChanged += new System.EventHandler(this.ctl_Changed);
            // 
            // pictureBox2
            // 
            this.pnlCheck.SetHorizontalDock(this.pictureBox2, Ralvero.Common.UI.LinerPanelHorizontalDock.LeftOrTop);
            this.pictureBox2.Image = global::EvlaTix.MakerChatPlugin.Properties.Resources.ArrowRight30;
            this.pictureBox2.Location = new System.Drawing.Point(365, 0);
            this.pictureBox2.Name = "pictureBox2";
            this.pictureBox2.Size = new System.Drawing.Size(25, 42);
            this.pictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
            this.pictureBox2.TabIndex = 12;
            this.pictureBox2.TabStop = false;
            this.pnlCheck.SetVerticalDock(this.pictureBox2, Ralvero.Common.UI.LinerPanelVerticalDock.Fix);
            // 
            // rdoState2
            // 
            this.rdoState2.BackColor = System.Drawing.Color.Green;
            this.rdoState2.CanCheck = true;
            this.rdoState2.Checked = false;
            this.rdoState2.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlCheck.SetHorizontalDock(this.rdoState2, Ralvero.Common.UI.LinerPanelHorizontalDock.LeftOrTop);
            this.rdoState2.Location = new System.Drawing.Point(195, 0);
            this.rdoState2.Name = "rdoState2";
            this.rdoState2.Padding = new System.Windows.Forms.Padding(0, 0, 0, 3);
            this.rdoState2.Size = new System.Drawing.Size(170, 42);
            this.rdoState2.State = GalleVio.Chats.ChatThreadState.CHECKING;
            this.rdoState2.TabIndex = 14;
            this.pnlCheck.SetVerticalDock(this.rdoState2, Ralvero.Common.UI.LinerPanelVerticalDock.Fix);
            this.rdoState2.CheckedChanged += new System.EventHandler(this.ctl_Changed);
            // 
            // pictureBox1
            // 
            this.pnlCheck.SetHorizontalDock(this.pictureBox1, Ralvero.Common.UI.LinerPanelHorizontalDock.LeftOrTop);
            this.pictureBox1.Image = global::EvlaTix.MakerChatPlugin.Properties.Resources.ArrowRight30;
            this.pictureBox1.Location = new System.Drawing.Point(170, 0);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(25, 42);
            this.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
            this.pictureBox1.TabIndex = 10;
            this.pictureBox1.TabStop = false;
            this.pnlCheck.SetVerticalDock(this.pictureBox1, Ralvero.Common.UI.LinerPanelVerticalDock.Fix);
            // 
            // rdoState1
            // 
            this.rdoState1.BackColor = System.Drawing.Color.DodgerBlue;
            this.rdoState1.CanCheck = true;
            this.rdoState1.Checked = false;
            this.rdoState1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlCheck.SetHorizontalDock(this.rdoState1, Ralvero.Common.UI.LinerPanelHorizontalDock.LeftOrTop);
            this.rdoState1.Location = new System.Drawing.Point(0, 0);
            this.rdoState1.Name = "rdoState1";
            this.rdoState1.Padding = new System.Windows.Forms.Padding(0, 0, 0, 3);
            this.rdoState1.Size = new System.Drawing.Size(170, 42);
            this.rdoState1.State = GalleVio.Chats.ChatThreadState.RESPONDED;
            this.rdoState1.TabIndex = 13;
            this.pnlCheck.SetVerticalDock(this.rdoState1, Ralvero.Common.UI.LinerPanelVerticalDock.Fix);
            this.rdoState1.CheckedChanged += new System.EventHandler(this.ctl_Changed);
            // 
            // kmSplitter1
            // 
            this.kmSplitter1.BackColor = System.Drawing.Color.Transparent;
            this.kmSplitter1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("kmSplitter1.BackgroundImage")));
            this.kmSplitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.kmSplitter1.CanExpand = true;
            this.kmSplitter1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.kmSplitter1.Location = new System.Drawing.Point(0, 549);
            this.kmSplitter1.MinSize = 0;
            this.kmSplitter1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.kmSplitter1.Name = "kmSplitter1";
            this.kmSplitter1.Size = new System.Drawing.Size(1386, 10);
            this.kmSplitter1.TabIndex = 1;
            this.kmSplitter1.TabStop = false;
            // 
            // doubleBufferPanel
            // 
            this.doubleBufferPanel.CanChangeChildControlVisible = false;
            this.doubleBufferPanel.Controls.Add(this.pnlThreads);
            this.doubleBufferPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.doubleBufferPanel.Fixed = false;
            this.doubleBufferPanel.Location = new System.Drawing.Point(6, 6);
            this.doubleBufferPanel.Name = "doubleBufferPanel";
            this.doubleBufferPanel.Size = new System.Drawing.Size(338, 717);
            this.doubleBufferPanel.TabIndex = 1;
            // 
            // pnlThreads
            // 
            this.pnlThreads.AutoScroll = true;
            this.pnlThreads.AutoScrollControlIntoView = false;
            this.pnlThreads.BackColor = System.Drawing.Color.Transparent;
            this.pnlThreads.BorderColor = System.Drawing.Color.Empty;
            this.pnlThreads.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlThreads.BorderWidth = 0;
            this.pnlThreads.Curvature = 0;
            this.pnlThreads.Cutting = 0;
            this.pnlThreads.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlThreads.FillColor = System.Drawing.Color.Transparent;
            this.pnlThreads.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlThreads.FillColor2Position = 0.5F;
            this.pnlThreads.FillColor3 = System.Drawing.Color.Empty;
            this.pnlThreads.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlThreads.Location = new System.Drawing.Point(0, 0);
            this.pnlThreads.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlThreads.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlThreads.MouseWheelEnabled = true;
            this.pnlThreads.Name = "pnlThreads";
            this.pnlThreads.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlThreads.SeparatorWidth = 1;
            this.pnlThreads.ShowHSeparator = false;
            this.pnlThreads.ShowVSeparator = false;
            this.pnlThreads.Size = new System.Drawing.Size(338, 717);
            this.pnlThreads.TabIndex = 1;
            this.pnlThreads.UseCurvatureLeftBottom = true;
            this.pnlThreads.UseCurvatureLeftTop = true;
            this.pnlThreads.UseCurvatureRightBottom = true;
            this.pnlThreads.UseCurvatureRightTop = true;
            this.pnlThreads.UseCuttingLeftBottom = true;
            this.pnlThreads.UseCuttingLeftTop = true;
            this.pnlThreads.UseCuttingRightBottom = true;
            this.pnlThreads.UseCuttingRightTop = true;
            // 
            // panel13
            // 
            this.panel13.BackColor = System.Drawing.SystemColors.ControlLight;
            this.panel13.Controls.Add(this.pnlMachineName);
            this.panel13.Controls.Add(this.pnlSerialNo);
            this.panel13.Controls.Add(this.pnlControllerVersion);
            this.panel13.Controls.Add(this.pnlLocation);
            this.panel13.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel13.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.panel13.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.panel13.Header.Text = "";
            this.panel13.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.panel13.Header.Visible = false;
            this.panel13.Header.Width = 150;
            this.panel13.Location = new System.Drawing.Point(3, 3);
            this.panel13.Name = "panel13";
            this.panel13.Size = new System.Drawing.Size(1380, 45);
            this.panel13.TabIndex = 8;
            this.panel13.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.panel13.UnderlineVisible = false;
            // 
            // pnlMachineName
            // 
            this.pnlMachineName.Controls.Add(this.lblMachineName);
            this.pnlMachineName.Controls.Add(this.label10);
            this.panel13.SetHorizontalDock(this.pnlMachineName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pnlMachineName.Location = new System.Drawing.Point(920, 0);
            this.pnlMachineName.Name = "pnlMachineName";
            this.pnlMachineName.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.pnlMachineName.Size = new System.Drawing.Size(220, 45);
            this.pnlMachineName.TabIndex = 3;
            this.panel13.SetVerticalDock(this.pnlMachineName, Ralvero.Common.UI.LinerPanelVerticalDock.Fix);
            // 
            // lblMachineName
            // 
            this.lblMachineName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblMachineName.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblMachineName.ForeColor2 = System.Drawing.Color.Empty;
            this.lblMachineName.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblMachineName.Location = new System.Drawing.Point(0, 20);
            this.lblMachineName.Name = "lblMachineName";
            this.lblMachineName.ShadowColor = System.Drawing.Color.Empty;
            this.lblMachineName.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblMachineName.Size = new System.Drawing.Size(215, 25);
            this.lblMachineName.TabIndex = 1;
            this.lblMachineName.Text = "***";
            this.lblMachineName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblMachineName.WordWrap = false;
            // 
            // label10
            // 
            this.label10.Dock = System.Windows.Forms.DockStyle.Top;
            this.label10.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label10.ForeColor2 = System.Drawing.Color.Empty;
            this.label10.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.label10.Location = new System.Drawing.Point(0, 0);
            this.label10.Name = "label10";
            this.label10.ShadowColor = System.Drawing.Color.Empty;
            this.label10.ShadowOffset = new System.Drawing.Point(4, 4);
            this.label10.Size = new System.Drawing.Size(215, 20);
            this.label10.TabIndex = 0;
            this.label10.Text = "||設備名||";
            this.label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.label10.WordWrap = false;
            // 
            // pnlSerialNo
            // 
            this.pnlSerialNo.Controls.Add(this.lblSerialNo);
            this.pnlSerialNo.Controls.Add(this.label9);
            this.panel13.SetHorizontalDock(this.pnlSerialNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pnlSerialNo.Location = new System.Drawing.Point(1140, 0);
            this.pnlSerialNo.Name = "pnlSerialNo";
            this.pnlSerialNo.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.pnlSerialNo.Size = new System.Drawing.Size(140, 45);
            this.pnlSerialNo.TabIndex = 1;
            this.panel13.SetVerticalDock(this.pnlSerialNo, Ralvero.Common.UI.LinerPanelVerticalDock.Fix);
            // 
            // lblSerialNo
            // 
            this.lblSerialNo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblSerialNo.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblSerialNo.ForeColor2 = System.Drawing.Color.Empty;
            this.lblSerialNo.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblSerialNo.Location = new System.Drawing.Point(0, 20);
            this.lblSerialNo.Name = "lblSerialNo";
            this.lblSerialNo.ShadowColor = System.Drawing.Color.Empty;
            this.lblSerialNo.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblSerialNo.Size = new System.Drawing.Size(135, 25);
            this.lblSerialNo.TabIndex = 1;
            this.lblSerialNo.Text = "***";
            this.lblSerialNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblSerialNo.WordWrap = false;
            // 
            // label9
            // 
            this.label9.Dock = System.Windows.Forms.DockStyle.Top;
            this.label9.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label9.ForeColor2 = System.Drawing.Color.Empty;
            this.label9.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.label9.Location = new System.Drawing.Point(0, 0);
            this.label9.Name = "label9";
            this.label9.ShadowColor = System.Drawing.Color.Empty;
            this.label9.ShadowOffset = new System.Drawing.Point(4, 4);
            this.label9.Size = new System.Drawing.Size(135, 20);
            this.label9.TabIndex = 0;
            this.label9.Text = "||機番||";
            this.label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.label9.WordWrap = false;
            // 
            // pnlControllerVersion
            // 
            this.pnlControllerVersion.Controls.Add(this.lblControllerVersion);
            this.pnlControllerVersion.Controls.Add(this.label11);
            this.panel13.SetHorizontalDock(this.pnlControllerVersion, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.pnlControllerVersion.Location = new System.Drawing.Point(1280, 0);
            this.pnlControllerVersion.Name = "pnlControllerVersion";
            this.pnlControllerVersion.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.pnlControllerVersion.Size = new System.Drawing.Size(100, 45);
            this.pnlControllerVersion.TabIndex = 2;
            this.panel13.SetVerticalDock(this.pnlControllerVersion, Ralvero.Common.UI.LinerPanelVerticalDock.Fix);
            // 
            // lblControllerVersion
            // 
            this.lblControllerVersion.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblControllerVersion.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblControllerVersion.ForeColor2 = System.Drawing.Color.Empty;
            this.lblControllerVersion.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblControllerVersion.Location = new System.Drawing.Point(0, 20);
            this.lblControllerVersion.Name = "lblControllerVersion";
            this.lblControllerVersion.ShadowColor = System.Drawing.Color.Empty;
            this.lblControllerVersion.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblControllerVersion.Size = new System.Drawing.Size(95, 25);
            this.lblControllerVersion.TabIndex = 1;
            this.lblControllerVersion.Text = "***";
            this.lblControllerVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblControllerVersion.WordWrap = false;
            // 
            // label11
            // 
            this.label11.Dock = System.Windows.Forms.DockStyle.Top;
            this.label11.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label11.ForeColor2 = System.Drawing.Color.Empty;
            this.label11.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.label11.Location = new System.Drawing.Point(0, 0);
            this.label11.Name = "label11";
            this.label11.ShadowColor = System.Drawing.Color.Empty;
            this.label11.ShadowOffset = new System.Drawing.Point(4, 4);
            this.label11.Size = new System.Drawing.Size(95, 20);
            this.label11.TabIndex = 0;
            this.label11.Text = "||版数||";
            this.label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.label11.WordWrap = false;
            // 
            // pnlLocation
            // 
            this.pnlLocation.Controls.Add(this.lblLocation);
            this.pnlLocation.Controls.Add(this.label2);
            this.panel13.SetHorizontalDock(this.pnlLocation, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlLocation.Location = new System.Drawing.Point(0, 0);
            this.pnlLocation.Name = "pnlLocation";
            this.pnlLocation.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.pnlLocation.Size = new System.Drawing.Size(920, 45);
            this.pnlLocation.TabIndex = 0;
            this.panel13.SetVerticalDock(this.pnlLocation, Ralvero.Common.UI.LinerPanelVerticalDock.Fix);
            // 
            // lblLocation
            // 
            this.lblLocation.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblLocation.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblLocation.ForeColor2 = System.Drawing.Color.Empty;
            this.lblLocation.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblLocation.Location = new System.Drawing.Point(0, 20);
            this.lblLocation.Name = "lblLocation";
            this.lblLocation.ShadowColor = System.Drawing.Color.Empty;
            this.lblLocation.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblLocation.Size = new System.Drawing.Size(915, 25);
            this.lblLocation.TabIndex = 1;
            this.lblLocation.Text = "***";
            this.lblLocation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblLocation.WordWrap = false;
            // 
            // label2
            // 
            this.label2.Dock = System.Windows.Forms.DockStyle.Top;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label2.ForeColor2 = System.Drawing.Color.Empty;
            this.label2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.label2.Location = new System.Drawing.Point(0, 0);
            this.label2.Name = "label2";
            this.label2.ShadowColor = System.Drawing.Color.Empty;
            this.label2.ShadowOffset = new System.Drawing.Point(4, 4);
            this.label2.Size = new System.Drawing.Size(915, 20);
            this.label2.TabIndex = 0;
            this.label2.Text = "||場所||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.label2.WordWrap = false;
            // 
            // pnlHeader
            // 
            this.pnlHeader.AutoSize = true;
            this.pnlHeader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlHeader.BackColor = System.Drawing.SystemColors.ControlLight;
            this.pnlHeader.Controls.Add(this.panel4);
            this.pnlHeader.Controls.Add(this.panelEx1);
            this.pnlHeader.Controls.Add(this.panel13);
            this.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlHeader.Location = new System.Drawing.Point(0, 0);
            this.pnlHeader.Name = "pnlHeader";
            this.pnlHeader.Padding = new System.Windows.Forms.Padding(3);
            this.pnlHeader.Size = new System.Drawing.Size(1386, 101);
            this.pnlHeader.TabIndex = 9;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.pnlCreaterTell);
            this.panel4.Controls.Add(this.pnlCreaterMailAddress);
            this.panel4.Controls.Add(this.pnlCreaterName);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.panel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.panel4.Header.Text = "";
            this.panel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.panel4.Header.Visible = false;
            this.panel4.Header.Width = 150;
            this.panel4.Location = new System.Drawing.Point(3, 53);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(1380, 45);
            this.panel4.TabIndex = 11;
            this.panel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.panel4.UnderlineVisible = false;
            // 
            // pnlCreaterTell
            // 
            this.pnlCreaterTell.Controls.Add(this.lblCreaterTell);
            this.pnlCreaterTell.Controls.Add(this.label3);
            this.panel4.SetHorizontalDock(this.pnlCreaterTell, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlCreaterTell.Location = new System.Drawing.Point(920, 0);
            this.pnlCreaterTell.Name = "pnlCreaterTell";
            this.pnlCreaterTell.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.pnlCreaterTell.Size = new System.Drawing.Size(460, 45);
            this.pnlCreaterTell.TabIndex = 2;
            this.panel4.SetVerticalDock(this.pnlCreaterTell, Ralvero.Common.UI.LinerPanelVerticalDock.Fix);
            // 
            // lblCreaterTell
            // 
            this.lblCreaterTell.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblCreaterTell.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblCreaterTell.ForeColor2 = System.Drawing.Color.Empty;
            this.lblCreaterTell.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblCreaterTell.Location = new System.Drawing.Point(0, 20);
            this.lblCreaterTell.Name = "lblCreaterTell";
            this.lblCreaterTell.ShadowColor = System.Drawing.Color.Empty;
            this.lblCreaterTell.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblCreaterTell.Size = new System.Drawing.Size(455, 25);
            this.lblCreaterTell.TabIndex = 1;
            this.lblCreaterTell.Text = "***";
            this.lblCreaterTell.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblCreaterTell.WordWrap = false;
            // 
            // label3
            // 
            this.label3.Dock = System.Windows.Forms.DockStyle.Top;
            this.label3.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label3.ForeColor2 = System.Drawing.Color.Empty;
            this.label3.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.label3.Location = new System.Drawing.Point(0, 0);
            this.label3.Name = "label3";
            this.label3.ShadowColor = System.Drawing.Color.Empty;
            this.label3.ShadowOffset = new System.Drawing.Point(4, 4);
            this.label3.Size = new System.Drawing.Size(455, 20);
            this.label3.TabIndex = 0;
            this.label3.Text = "||依頼者TELL||";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.label3.WordWrap = false;
            // 
            // pnlCreaterMailAddress
            // 
            this.pnlCreaterMailAddress.Controls.Add(this.lblCreaterMailAddress);
            this.pnlCreaterMailAddress.Controls.Add(this.label5);
            this.panel4.SetHorizontalDock(this.pnlCreaterMailAddress, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlCreaterMailAddress.Location = new System.Drawing.Point(460, 0);
            this.pnlCreaterMailAddress.Name = "pnlCreaterMailAddress";
            this.pnlCreaterMailAddress.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.pnlCreaterMailAddress.Size = new System.Drawing.Size(460, 45);
            this.pnlCreaterMailAddress.TabIndex = 1;
            this.panel4.SetVerticalDock(this.pnlCreaterMailAddress, Ralvero.Common.UI.LinerPanelVerticalDock.Fix);
            // 
            // lblCreaterMailAddress
            // 
            this.lblCreaterMailAddress.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblCreaterMailAddress.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblCreaterMailAddress.ForeColor2 = System.Drawing.Color.Empty;
            this.lblCreaterMailAddress.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblCreaterMailAddress.Location = new System.Drawing.Point(0, 20);
            this.lblCreaterMailAddress.Name = "lblCreaterMailAddress";
            this.lblCreaterMailAddress.ShadowColor = System.Drawing.Color.Empty;
            this.lblCreaterMailAddress.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblCreaterMailAddress.Size = new System.Drawing.Size(455, 25);
            this.lblCreaterMailAddress.TabIndex = 1;
            this.lblCreaterMailAddress.Text = "***";
            this.lblCreaterMailAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblCreaterMailAddress.WordWrap = false;
            // 
            // label5
            // 
            this.label5.Dock = System.Windows.Forms.DockStyle.Top;
            this.label5.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label5.ForeColor2 = System.Drawing.Color.Empty;
            this.label5.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.label5.Location = new System.Drawing.Point(0, 0);
            this.label5.Name = "label5";
            this.label5.ShadowColor = System.Drawing.Color.Empty;
            this.label5.ShadowOffset = new System.Drawing.Point(4, 4);
            this.label5.Size = new System.Drawing.Size(455, 20);
            this.label5.TabIndex = 0;
            this.label5.Text = "||依頼者メールアドレス||";
            this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.label5.WordWrap = false;
            // 
            // pnlCreaterName
            // 
            this.pnlCreaterName.Controls.Add(this.lblCreaterName);
            this.pnlCreaterName.Controls.Add(this.label7);
            this.panel4.SetHorizontalDock(this.pnlCreaterName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.pnlCreaterName.Location = new System.Drawing.Point(0, 0);
            this.pnlCreaterName.Name = "pnlCreaterName";
            this.pnlCreaterName.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.pnlCreaterName.Size = new System.Drawing.Size(460, 45);
            this.pnlCreaterName.TabIndex = 0;
            this.panel4.SetVerticalDock(this.pnlCreaterName, Ralvero.Common.UI.LinerPanelVerticalDock.Fix);
            // 
            // lblCreaterName
            // 
            this.lblCreaterName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblCreaterName.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblCreaterName.ForeColor2 = System.Drawing.Color.Empty;
            this.lblCreaterName.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblCreaterName.Location = new System.Drawing.Point(0, 20);
            this.lblCreaterName.Name = "lblCreaterName";
            this.lblCreaterName.ShadowColor = System.Drawing.Color.Empty;
            this.lblCreaterName.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblCreaterName.Size = new System.Drawing.Size(455, 25);
            this.lblCreaterName.TabIndex = 1;
            this.lblCreaterName.Text = "***";
            this.lblCreaterName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblCreaterName.WordWrap = false;
            // 
            // label7
            // 
            this.label7.Dock = System.Windows.Forms.DockStyle.Top;
            this.label7.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label7.ForeColor2 = System.Drawing.Color.Empty;
            this.label7.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.label7.Location = new System.Drawing.Point(0, 0);
            this.label7.Name = "label7";
            this.label7.ShadowColor = System.Drawing.Color.Empty;
            this.label7.ShadowOffset = new System.Drawing.Point(4, 4);
            this.label7.Size = new System.Drawing.Size(455, 20);
            this.label7.TabIndex = 0;
            this.label7.Text = "||依頼者名||";
            this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.label7.WordWrap = false;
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
            this.panelEx1.Location = new System.Drawing.Point(3, 48);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = true;
            this.panelEx1.ShowVSeparator = false;
            this.panelEx1.Size = new System.Drawing.Size(1380, 5);
            this.panelEx1.TabIndex = 10;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // elementHost1
            // 
            this.elementHost1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.elementHost1.Location = new System.Drawing.Point(0, 101);
            this.elementHost1.Name = "elementHost1";
            this.elementHost1.Size = new System.Drawing.Size(1386, 448);
            this.elementHost1.TabIndex = 2;
            this.elementHost1.Text = "elementHost1";
            this.elementHost1.Child = this.messages;
            // 
            // ChatForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1746, 759);
            this.ConfigPanelWidth = 350;
            this.ConfigTitle = "||問い合わせ一覧||";
            this.ConfigToolPanelVisible = false;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "ChatForm";
            this.Text = "||設備メーカ問い合わせ||";
            this.ToolPanelVisible = false;
            this.pnlConfig.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.pnlMain.PerformLayout();
            this.pnlEditor.ResumeLayout(false);
            this.pnlEditor.PerformLayout();
            this.panel6.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.panel7.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvAttachments)).EndInit();
            this.panel9.ResumeLayout(false);
            this.pnlCheck.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.doubleBufferPanel.ResumeLayout(false);
            this.panel13.ResumeLayout(false);
            this.pnlMachineName.ResumeLayout(false);
            this.pnlSerialNo.ResumeLayout(false);
            this.pnlControllerVersion.ResumeLayout(false);
            this.pnlLocation.ResumeLayout(false);
            this.pnlHeader.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.pnlCreaterTell.ResumeLayout(false);
            this.pnlCreaterMailAddress.ResumeLayout(false);
            this.pnlCreaterName.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel pnlEditor;
        private EvlaTix.KMLib.Controls.KmSplitter kmSplitter1;

        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Integration.ElementHost elementHost1;
        private EvlaTix.KMLib.Chats.MessageListView messages;
        private Ralvero.Common.UI.LinerPanel pnlCheck;
        private System.Windows.Forms.TextBox txtMsg;
        private EvlaTix.KMLib.Controls.KmButton btnSend;
        private Ralvero.Common.UI.DoubleBufferPanel doubleBufferPanel;
        private Ralvero.Common.UI.PanelEx pnlThreads;
        private Ralvero.Common.UI.LinerPanel panel13;
        private System.Windows.Forms.Panel pnlControllerVersion;
        private Ralvero.Common.UI.LabelEx lblControllerVersion;
        private Ralvero.Common.UI.LabelEx label11;
        private System.Windows.Forms.Panel pnlSerialNo;
        private Ralvero.Common.UI.LabelEx lblSerialNo;
        private Ralvero.Common.UI.LabelEx label9;
        private System.Windows.Forms.Panel pnlLocation;
        private Ralvero.Common.UI.LabelEx lblLocation;
        private Ralvero.Common.UI.LabelEx label2;
        private System.Windows.Forms.Panel pnlHeader;
        private Ralvero.Common.UI.PanelEx panelEx1;
        private Ralvero.Common.UI.LinerPanel panel4;
        private System.Windows.Forms.Panel pnlCreaterTell;
        private Ralvero.Common.UI.LabelEx lblCreaterTell;
        private Ralvero.Common.UI.LabelEx label3;
        private System.Windows.Forms.Panel pnlCreaterMailAddress;
        private Ralvero.Common.UI.LabelEx lblCreaterMailAddress;
        private Ralvero.Common.UI.LabelEx label5;
        private System.Windows.Forms.Panel pnlCreaterName;
        private Ralvero.Common.UI.LabelEx lblCreaterName;
        private Ralvero.Common.UI.LabelEx label7;
        private System.Windows.Forms.Panel pnlMachineName;
        private Ralvero.Common.UI.LabelEx lblMachineName;
        private Ralvero.Common.UI.LabelEx label10;
        private Ralvero.Common.UI.Editor editor;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.PictureBox pictureBox1;
        private System.Windows.Forms.PictureBox pictureBox2;
        private StateRadioButton rdoState1;
        private StateRadioButton rdoState0;
        private System.Windows.Forms.Panel panel1;
        private StateRadioButton rdoState4;
        private System.Windows.Forms.PictureBox pictureBox3;
        private StateRadioButton rdoState3;
        private StateRadioButton rdoState2;
        private System.Windows.Forms.Panel panel6;
        private System.Windows.Forms.Panel panel5;
        private Ralvero.Common.UI.PanelEx pnlMessageLine;
        private System.Windows.Forms.Panel panel8;
        private System.Windows.Forms.Panel panel7;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvAttachments;
        private System.Windows.Forms.Panel panel9;
        private EvlaTix.KMLib.Controls.KmButton btnAttachmentsAdd;
        private System.Windows.Forms.ToolTip toolTip;
        private System.Windows.Forms.DataGridViewTextBoxColumn colFileName;
        private System.Windows.Forms.DataGridViewImageColumn colRemove;
    }
}
