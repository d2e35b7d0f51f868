namespace EvlaTix.WelderAbnormalAndonPlugin.Controls
{
    partial class ValueGraphsCtrl
    {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定します。</param>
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ValueGraphsCtrl));
            this.panel1 = new System.Windows.Forms.Panel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.label5 = new System.Windows.Forms.Label();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.label4 = new System.Windows.Forms.Label();
            this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.tblDateInfo = new System.Windows.Forms.TableLayoutPanel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.label1 = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.lblStartDate = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.lblEndDate = new System.Windows.Forms.Label();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.label3 = new System.Windows.Forms.Label();
            this.panel3 = new System.Windows.Forms.Panel();
            this.lblUpdateDate = new System.Windows.Forms.Label();
            this.lblMcName = new System.Windows.Forms.Label();
            this.pnlTopGraph = new System.Windows.Forms.Panel();
            this.pnlRight = new System.Windows.Forms.Panel();
            this.ctrlVolt = new EvlaTix.WelderAbnormalAndonPlugin.Controls.ValueGraphCtrl();
            this.kmSplitter2 = new EvlaTix.KMLib.Controls.KmSplitter();
            this.pnlLeftGraph = new System.Windows.Forms.Panel();
            this.ctrlCurrent = new EvlaTix.WelderAbnormalAndonPlugin.Controls.ValueGraphCtrl();
            this.pnlBtmGraph = new System.Windows.Forms.Panel();
            this.ctrlLoad = new EvlaTix.WelderAbnormalAndonPlugin.Controls.ValueGraphCtrl();
            this.pnlAllGraph = new System.Windows.Forms.Panel();
            this.kmSplitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
            this.btnNextMc = new EvlaTix.KMLib.Controls.KmButton();
            this.btnPrevMc = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.tblDateInfo.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.pnlTopGraph.SuspendLayout();
            this.pnlRight.SuspendLayout();
            this.pnlLeftGraph.SuspendLayout();
            this.pnlBtmGraph.SuspendLayout();
            this.pnlAllGraph.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.linerPanel1);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1200, 50);
            this.panel1.TabIndex = 0;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.tableLayoutPanel1);
            this.linerPanel1.Controls.Add(this.linerPanelSeparator1);
            this.linerPanel1.Controls.Add(this.tblDateInfo);
            this.linerPanel1.Controls.Add(this.btnNextMc);
            this.linerPanel1.Controls.Add(this.lblMcName);
            this.linerPanel1.Controls.Add(this.btnPrevMc);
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
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(3);
            this.linerPanel1.Size = new System.Drawing.Size(1200, 50);
            this.linerPanel1.TabIndex = 5;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.ColumnCount = 1;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.Controls.Add(this.linerPanel5, 0, 1);
            this.tableLayoutPanel1.Controls.Add(this.linerPanel4, 0, 0);
            this.linerPanel1.SetHorizontalDock(this.tableLayoutPanel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.tableLayoutPanel1.Location = new System.Drawing.Point(644, 3);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 2;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(248, 44);
            this.tableLayoutPanel1.TabIndex = 10;
            this.linerPanel1.SetVerticalDock(this.tableLayoutPanel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.label5);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 22);
            this.linerPanel5.Margin = new System.Windows.Forms.Padding(0);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(248, 22);
            this.linerPanel5.TabIndex = 10;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.linerPanel5.SetHorizontalDock(this.label5, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.label5.Location = new System.Drawing.Point(145, 5);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(103, 12);
            this.label5.TabIndex = 0;
            this.label5.Text = "||[✕]それ以外の値||";
            this.linerPanel5.SetVerticalDock(this.label5, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.label4);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 0);
            this.linerPanel4.Margin = new System.Windows.Forms.Padding(0);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(248, 22);
            this.linerPanel4.TabIndex = 9;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.linerPanel4.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.label4.Location = new System.Drawing.Point(131, 5);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(117, 12);
            this.label4.TabIndex = 0;
            this.label4.Text = "||[◆]設備で最新の値||";
            this.linerPanel4.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // linerPanelSeparator1
            // 
            this.linerPanel1.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.linerPanelSeparator1.Location = new System.Drawing.Point(892, 3);
            this.linerPanelSeparator1.Name = "linerPanelSeparator1";
            this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator1.SeparatorWidth = 1;
            this.linerPanelSeparator1.Size = new System.Drawing.Size(5, 44);
            this.linerPanelSeparator1.TabIndex = 11;
            this.linerPanel1.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // tblDateInfo
            // 
            this.tblDateInfo.ColumnCount = 1;
            this.tblDateInfo.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tblDateInfo.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tblDateInfo.Controls.Add(this.linerPanel3, 0, 1);
            this.tblDateInfo.Controls.Add(this.linerPanel2, 0, 0);
            this.linerPanel1.SetHorizontalDock(this.tblDateInfo, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.tblDateInfo.Location = new System.Drawing.Point(897, 3);
            this.tblDateInfo.Margin = new System.Windows.Forms.Padding(0);
            this.tblDateInfo.Name = "tblDateInfo";
            this.tblDateInfo.RowCount = 2;
            this.tblDateInfo.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tblDateInfo.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tblDateInfo.Size = new System.Drawing.Size(300, 44);
            this.tblDateInfo.TabIndex = 8;
            this.linerPanel1.SetVerticalDock(this.tblDateInfo, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.label1);
            this.linerPanel3.Controls.Add(this.panel2);
            this.linerPanel3.Controls.Add(this.lblStartDate);
            this.linerPanel3.Controls.Add(this.label2);
            this.linerPanel3.Controls.Add(this.lblEndDate);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel3.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 22);
            this.linerPanel3.Margin = new System.Windows.Forms.Padding(0);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(300, 22);
            this.linerPanel3.TabIndex = 1;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.linerPanel3.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.label1.Location = new System.Drawing.Point(18, 4);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(83, 15);
            this.label1.TabIndex = 8;
            this.label1.Text = "||表示期間||";
            this.linerPanel3.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // panel2
            // 
            this.linerPanel3.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel2.Location = new System.Drawing.Point(101, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(10, 22);
            this.panel2.TabIndex = 12;
            this.linerPanel3.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblStartDate
            // 
            this.lblStartDate.AutoSize = true;
            this.linerPanel3.SetHorizontalDock(this.lblStartDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lblStartDate.Location = new System.Drawing.Point(111, 4);
            this.lblStartDate.Name = "lblStartDate";
            this.lblStartDate.Size = new System.Drawing.Size(87, 15);
            this.lblStartDate.TabIndex = 10;
            this.lblStartDate.Text = "2000/01/01";
            this.linerPanel3.SetVerticalDock(this.lblStartDate, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.linerPanel3.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.label2.Location = new System.Drawing.Point(198, 4);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(15, 15);
            this.label2.TabIndex = 9;
            this.label2.Text = "-";
            this.linerPanel3.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // lblEndDate
            // 
            this.lblEndDate.AutoSize = true;
            this.linerPanel3.SetHorizontalDock(this.lblEndDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lblEndDate.Location = new System.Drawing.Point(213, 4);
            this.lblEndDate.Name = "lblEndDate";
            this.lblEndDate.Size = new System.Drawing.Size(87, 15);
            this.lblEndDate.TabIndex = 11;
            this.lblEndDate.Text = "2000/01/01";
            this.linerPanel3.SetVerticalDock(this.lblEndDate, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.label3);
            this.linerPanel2.Controls.Add(this.panel3);
            this.linerPanel2.Controls.Add(this.lblUpdateDate);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel2.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 0);
            this.linerPanel2.Margin = new System.Windows.Forms.Padding(0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(300, 22);
            this.linerPanel2.TabIndex = 0;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.linerPanel2.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.label3.Location = new System.Drawing.Point(61, 4);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(83, 15);
            this.label3.TabIndex = 7;
            this.label3.Text = "||更新日時||";
            this.linerPanel2.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // panel3
            // 
            this.linerPanel2.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel3.Location = new System.Drawing.Point(144, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(10, 22);
            this.panel3.TabIndex = 13;
            this.linerPanel2.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblUpdateDate
            // 
            this.lblUpdateDate.AutoSize = true;
            this.linerPanel2.SetHorizontalDock(this.lblUpdateDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lblUpdateDate.Location = new System.Drawing.Point(154, 4);
            this.lblUpdateDate.Name = "lblUpdateDate";
            this.lblUpdateDate.Size = new System.Drawing.Size(146, 15);
            this.lblUpdateDate.TabIndex = 6;
            this.lblUpdateDate.Text = "2000/01/01 11:11:11";
            this.linerPanel2.SetVerticalDock(this.lblUpdateDate, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // lblMcName
            // 
            this.lblMcName.Font = new System.Drawing.Font("Meiryo UI", 18F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.lblMcName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblMcName.Location = new System.Drawing.Point(29, 3);
            this.lblMcName.Name = "lblMcName";
            this.lblMcName.Size = new System.Drawing.Size(300, 44);
            this.lblMcName.TabIndex = 5;
            this.lblMcName.Text = "*******";
            this.lblMcName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel1.SetVerticalDock(this.lblMcName, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlTopGraph
            // 
            this.pnlTopGraph.Controls.Add(this.pnlRight);
            this.pnlTopGraph.Controls.Add(this.kmSplitter2);
            this.pnlTopGraph.Controls.Add(this.pnlLeftGraph);
            this.pnlTopGraph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlTopGraph.Location = new System.Drawing.Point(0, 0);
            this.pnlTopGraph.Name = "pnlTopGraph";
            this.pnlTopGraph.Size = new System.Drawing.Size(1200, 440);
            this.pnlTopGraph.TabIndex = 1;
            // 
            // pnlRight
            // 
            this.pnlRight.Controls.Add(this.ctrlVolt);
            this.pnlRight.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlRight.Location = new System.Drawing.Point(462, 0);
            this.pnlRight.Name = "pnlRight";
            this.pnlRight.Size = new System.Drawing.Size(738, 440);
            this.pnlRight.TabIndex = 2;
            // 
            // ctrlVolt
            // 
            this.ctrlVolt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlVolt.GraphValueType = EvlaTix.WelderAbnormalAndonPlugin.Enums.GraphVariableValueType.SensAddSetCurrent;
            this.ctrlVolt.Location = new System.Drawing.Point(0, 0);
            this.ctrlVolt.Name = "ctrlVolt";
            this.ctrlVolt.Size = new System.Drawing.Size(738, 440);
            this.ctrlVolt.TabIndex = 1;
            // 
            // kmSplitter2
            // 
            this.kmSplitter2.BackColor = System.Drawing.Color.Transparent;
            this.kmSplitter2.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("kmSplitter2.BackgroundImage")));
            this.kmSplitter2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.kmSplitter2.CanExpand = true;
            this.kmSplitter2.Location = new System.Drawing.Point(452, 0);
            this.kmSplitter2.MinSize = 0;
            this.kmSplitter2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.kmSplitter2.Name = "kmSplitter2";
            this.kmSplitter2.Size = new System.Drawing.Size(10, 440);
            this.kmSplitter2.TabIndex = 1;
            this.kmSplitter2.TabStop = false;
            // 
            // pnlLeftGraph
            // 
            this.pnlLeftGraph.Controls.Add(this.ctrlCurrent);
            this.pnlLeftGraph.Dock = System.Windows.Forms.DockStyle.Left;
            this.pnlLeftGraph.Location = new System.Drawing.Point(0, 0);
            this.pnlLeftGraph.Name = "pnlLeftGraph";
            this.pnlLeftGraph.Size = new System.Drawing.Size(452, 440);
            this.pnlLeftGraph.TabIndex = 0;
            // 
            // ctrlCurrent
            // 
            this.ctrlCurrent.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlCurrent.GraphValueType = EvlaTix.WelderAbnormalAndonPlugin.Enums.GraphVariableValueType.SensAddSetCurrent;
            this.ctrlCurrent.Location = new System.Drawing.Point(0, 0);
            this.ctrlCurrent.Name = "ctrlCurrent";
            this.ctrlCurrent.Size = new System.Drawing.Size(452, 440);
            this.ctrlCurrent.TabIndex = 0;
            // 
            // pnlBtmGraph
            // 
            this.pnlBtmGraph.Controls.Add(this.ctrlLoad);
            this.pnlBtmGraph.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlBtmGraph.Location = new System.Drawing.Point(0, 450);
            this.pnlBtmGraph.Name = "pnlBtmGraph";
            this.pnlBtmGraph.Size = new System.Drawing.Size(1200, 300);
            this.pnlBtmGraph.TabIndex = 2;
            // 
            // ctrlLoad
            // 
            this.ctrlLoad.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlLoad.GraphValueType = EvlaTix.WelderAbnormalAndonPlugin.Enums.GraphVariableValueType.SensAddSetCurrent;
            this.ctrlLoad.Location = new System.Drawing.Point(0, 0);
            this.ctrlLoad.Name = "ctrlLoad";
            this.ctrlLoad.Size = new System.Drawing.Size(1200, 300);
            this.ctrlLoad.TabIndex = 1;
            // 
            // pnlAllGraph
            // 
            this.pnlAllGraph.Controls.Add(this.pnlTopGraph);
            this.pnlAllGraph.Controls.Add(this.kmSplitter1);
            this.pnlAllGraph.Controls.Add(this.pnlBtmGraph);
            this.pnlAllGraph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlAllGraph.Location = new System.Drawing.Point(0, 50);
            this.pnlAllGraph.Name = "pnlAllGraph";
            this.pnlAllGraph.Size = new System.Drawing.Size(1200, 750);
            this.pnlAllGraph.TabIndex = 2;
            // 
            // kmSplitter1
            // 
            this.kmSplitter1.BackColor = System.Drawing.Color.Transparent;
            this.kmSplitter1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("kmSplitter1.BackgroundImage")));
            this.kmSplitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.kmSplitter1.CanExpand = true;
            this.kmSplitter1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.kmSplitter1.Location = new System.Drawing.Point(0, 440);
            this.kmSplitter1.MinSize = 0;
            this.kmSplitter1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.kmSplitter1.Name = "kmSplitter1";
            this.kmSplitter1.Size = new System.Drawing.Size(1200, 10);
            this.kmSplitter1.TabIndex = 0;
            this.kmSplitter1.TabStop = false;
            // 
            // btnNextMc
            // 
            this.btnNextMc.BackColor = System.Drawing.Color.Transparent;
            this.btnNextMc.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnNextMc.BackgroundImage")));
            this.btnNextMc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnNextMc.BackgroundSize = 0;
            this.btnNextMc.DisabledImage = null;
            this.btnNextMc.EnabledImage = null;
            this.btnNextMc.FillColor = System.Drawing.Color.Transparent;
            this.btnNextMc.FillColor2 = System.Drawing.Color.Transparent;
            this.btnNextMc.FlatAppearance.BorderSize = 0;
            this.btnNextMc.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            this.btnNextMc.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanel1.SetHorizontalDock(this.btnNextMc, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnNextMc.Image = global::EvlaTix.WelderAbnormalAndonPlugin.Properties.Resources.right;
            this.btnNextMc.Location = new System.Drawing.Point(329, 3);
            this.btnNextMc.Margin = new System.Windows.Forms.Padding(0);
            this.btnNextMc.Name = "btnNextMc";
            this.btnNextMc.Size = new System.Drawing.Size(26, 44);
            this.btnNextMc.Style = Ralvero.Common.UI.ButtonStyle.Fixed;
            this.btnNextMc.TabIndex = 4;
            this.btnNextMc.UseVisualStyleBackColor = false;
            this.linerPanel1.SetVerticalDock(this.btnNextMc, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnNextMc.Click += new System.EventHandler(this.btnNextMc_Click);
            // 
            // btnPrevMc
            // 
            this.btnPrevMc.BackColor = System.Drawing.Color.Transparent;
            this.btnPrevMc.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnPrevMc.BackgroundImage")));
            this.btnPrevMc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnPrevMc.BackgroundSize = 0;
            this.btnPrevMc.DisabledImage = null;
            this.btnPrevMc.EnabledImage = null;
            this.btnPrevMc.FillColor = System.Drawing.Color.Transparent;
            this.btnPrevMc.FillColor2 = System.Drawing.Color.Transparent;
            this.btnPrevMc.FlatAppearance.BorderSize = 0;
            this.btnPrevMc.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            this.btnPrevMc.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanel1.SetHorizontalDock(this.btnPrevMc, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnPrevMc.Image = global::EvlaTix.WelderAbnormalAndonPlugin.Properties.Resources.left;
            this.btnPrevMc.Location = new System.Drawing.Point(3, 3);
            this.btnPrevMc.Margin = new System.Windows.Forms.Padding(0);
            this.btnPrevMc.Name = "btnPrevMc";
            this.btnPrevMc.Size = new System.Drawing.Size(26, 44);
            this.btnPrevMc.Style = Ralvero.Common.UI.ButtonStyle.Fixed;
            this.btnPrevMc.TabIndex = 3;
            this.btnPrevMc.UseVisualStyleBackColor = false;
            this.linerPanel1.SetVerticalDock(this.btnPrevMc, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnPrevMc.Click += new System.EventHandler(this.btnPrevMc_Click);
            // 
            // ValueGraphsCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.pnlAllGraph);
            this.Controls.Add(this.panel1);
            this.Name = "ValueGraphsCtrl";
            this.Size = new System.Drawing.Size(1200, 800);
            this.panel1.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel5.PerformLayout();
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.tblDateInfo.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.pnlTopGraph.ResumeLayout(false);
            this.pnlRight.ResumeLayout(false);
            this.pnlLeftGraph.ResumeLayout(false);
            this.pnlBtmGraph.ResumeLayout(false);
            this.pnlAllGraph.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel pnlTopGraph;
        private System.Windows.Forms.Panel pnlBtmGraph;
        private EvlaTix.KMLib.Controls.KmSplitter kmSplitter1;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private EvlaTix.KMLib.Controls.KmButton btnNextMc;
        private EvlaTix.KMLib.Controls.KmButton btnPrevMc;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label lblUpdateDate;
        private System.Windows.Forms.Label lblMcName;
        private System.Windows.Forms.Panel pnlRight;
        private EvlaTix.KMLib.Controls.KmSplitter kmSplitter2;
        private System.Windows.Forms.Panel pnlLeftGraph;
        private ValueGraphCtrl ctrlVolt;
        private ValueGraphCtrl ctrlCurrent;
        private ValueGraphCtrl ctrlLoad;
        private System.Windows.Forms.Panel pnlAllGraph;
        private System.Windows.Forms.TableLayoutPanel tblDateInfo;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Label lblStartDate;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label lblEndDate;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private System.Windows.Forms.Label label5;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Label label4;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator1;
        private System.Windows.Forms.Panel panel3;
    }
}
