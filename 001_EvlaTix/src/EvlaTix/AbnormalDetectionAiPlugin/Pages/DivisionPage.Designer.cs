namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    partial class DivisionPage
    {
        private System.ComponentModel.IContainer components;

        #region Dispose

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #endregion

        #region コンポーネント デザイナで生成されたコード

        /// <summary>
        /// デザイナ サポートに必要なメソッドです。
        /// このメソッドの内容をコード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.panel1 = new System.Windows.Forms.Panel();
            this.pnlThinnedCount = new Ralvero.Common.UI.LinerPanel();
            this.lblThinnedCountRange = new System.Windows.Forms.Label();
            this.numThinnedCount = new Ralvero.Common.UI.NumericBox();
            this.label3 = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.pnlDivision = new Ralvero.Common.UI.LinerPanel();
            this.lblDivisionRange = new System.Windows.Forms.Label();
            this.numDivision = new Ralvero.Common.UI.NumericBox();
            this.label9 = new System.Windows.Forms.Label();
            this.pnlDivisionAuto = new System.Windows.Forms.Panel();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.label7 = new System.Windows.Forms.Label();
            this.label8 = new System.Windows.Forms.Label();
            this.blnDivisionAuto = new Ralvero.Common.UI.BoolBox();
            this.panel3 = new System.Windows.Forms.Panel();
            this.label2 = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.cboTrendType = new System.Windows.Forms.ComboBox();
            this.lblTrendType = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.label20 = new System.Windows.Forms.Label();
            this.label21 = new System.Windows.Forms.Label();
            this.linerPanel13 = new Ralvero.Common.UI.LinerPanel();
            this.panel6 = new System.Windows.Forms.Panel();
            this.ngGraph = new EvlaTix.AbnormalDetectionAiPlugin.TrendGraph();
            this.lblNgName = new System.Windows.Forms.Label();
            this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.panel4 = new System.Windows.Forms.Panel();
            this.okGraph = new EvlaTix.AbnormalDetectionAiPlugin.TrendGraph();
            this.lblOkName = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.pnlGraph = new System.Windows.Forms.Panel();
            this.pnlMain.SuspendLayout();
            this.panel1.SuspendLayout();
            this.pnlThinnedCount.SuspendLayout();
            this.pnlDivision.SuspendLayout();
            this.pnlDivisionAuto.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel13.SuspendLayout();
            this.panel6.SuspendLayout();
            this.panel4.SuspendLayout();
            this.pnlGraph.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlGraph);
            this.pnlMain.Controls.Add(this.panel2);
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Size = new System.Drawing.Size(1200, 900);
            this.pnlMain.TabIndex = 1;
            // 
            // panel1
            // 
            this.panel1.AutoSize = true;
            this.panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel1.Controls.Add(this.pnlThinnedCount);
            this.panel1.Controls.Add(this.pnlDivision);
            this.panel1.Controls.Add(this.pnlDivisionAuto);
            this.panel1.Controls.Add(this.panel3);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Controls.Add(this.panel5);
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel1.Location = new System.Drawing.Point(200, 0);
            this.panel1.MaximumSize = new System.Drawing.Size(800, 0);
            this.panel1.MinimumSize = new System.Drawing.Size(800, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(800, 243);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlThinnedCount
            // 
            this.pnlThinnedCount.Controls.Add(this.lblThinnedCountRange);
            this.pnlThinnedCount.Controls.Add(this.numThinnedCount);
            this.pnlThinnedCount.Controls.Add(this.label3);
            this.pnlThinnedCount.Controls.Add(this.label4);
            this.pnlThinnedCount.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlThinnedCount.Header.FontSize = 0F;
            this.pnlThinnedCount.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlThinnedCount.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlThinnedCount.Header.Text = "";
            this.pnlThinnedCount.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlThinnedCount.Header.Visible = false;
            this.pnlThinnedCount.Header.Width = 150;
            this.pnlThinnedCount.Location = new System.Drawing.Point(0, 200);
            this.pnlThinnedCount.Name = "pnlThinnedCount";
            this.pnlThinnedCount.Size = new System.Drawing.Size(800, 40);
            this.pnlThinnedCount.TabIndex = 10;
            this.pnlThinnedCount.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlThinnedCount.UnderlineVisible = false;
            // 
            // lblThinnedCountRange
            // 
            this.lblThinnedCountRange.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlThinnedCount.SetHorizontalDock(this.lblThinnedCountRange, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblThinnedCountRange.Location = new System.Drawing.Point(300, 0);
            this.lblThinnedCountRange.Name = "lblThinnedCountRange";
            this.lblThinnedCountRange.Padding = new System.Windows.Forms.Padding(20, 0, 0, 0);
            this.lblThinnedCountRange.Size = new System.Drawing.Size(500, 40);
            this.lblThinnedCountRange.TabIndex = 7;
            this.lblThinnedCountRange.Text = "***";
            this.lblThinnedCountRange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlThinnedCount.SetVerticalDock(this.lblThinnedCountRange, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numThinnedCount
            // 
            this.numThinnedCount.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlThinnedCount.SetHorizontalDock(this.numThinnedCount, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numThinnedCount.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numThinnedCount.Location = new System.Drawing.Point(200, 6);
            this.numThinnedCount.Name = "numThinnedCount";
            this.numThinnedCount.Size = new System.Drawing.Size(100, 28);
            this.numThinnedCount.TabIndex = 5;
            this.numThinnedCount.Text = "12";
            this.numThinnedCount.Value = new decimal(new int[] {
            12,
            0,
            0,
            0});
            this.pnlThinnedCount.SetVerticalDock(this.numThinnedCount, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numThinnedCount.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label3
            // 
            this.label3.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlThinnedCount.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(160, 0);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(40, 40);
            this.label3.TabIndex = 6;
            this.label3.Text = "1/";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.pnlThinnedCount.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label4
            // 
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlThinnedCount.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(0, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(160, 40);
            this.label4.TabIndex = 4;
            this.label4.Text = "||データ間引き||";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlThinnedCount.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlDivision
            // 
            this.pnlDivision.Controls.Add(this.lblDivisionRange);
            this.pnlDivision.Controls.Add(this.numDivision);
            this.pnlDivision.Controls.Add(this.label9);
            this.pnlDivision.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlDivision.Header.FontSize = 0F;
            this.pnlDivision.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlDivision.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlDivision.Header.Text = "";
            this.pnlDivision.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlDivision.Header.Visible = false;
            this.pnlDivision.Header.Width = 150;
            this.pnlDivision.Location = new System.Drawing.Point(0, 160);
            this.pnlDivision.Name = "pnlDivision";
            this.pnlDivision.Size = new System.Drawing.Size(800, 40);
            this.pnlDivision.TabIndex = 0;
            this.pnlDivision.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlDivision.UnderlineVisible = false;
            // 
            // lblDivisionRange
            // 
            this.lblDivisionRange.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlDivision.SetHorizontalDock(this.lblDivisionRange, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblDivisionRange.Location = new System.Drawing.Point(300, 0);
            this.lblDivisionRange.Name = "lblDivisionRange";
            this.lblDivisionRange.Padding = new System.Windows.Forms.Padding(20, 0, 0, 0);
            this.lblDivisionRange.Size = new System.Drawing.Size(500, 40);
            this.lblDivisionRange.TabIndex = 6;
            this.lblDivisionRange.Text = "***";
            this.lblDivisionRange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlDivision.SetVerticalDock(this.lblDivisionRange, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // numDivision
            // 
            this.numDivision.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlDivision.SetHorizontalDock(this.numDivision, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numDivision.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numDivision.Location = new System.Drawing.Point(200, 6);
            this.numDivision.Name = "numDivision";
            this.numDivision.Size = new System.Drawing.Size(100, 28);
            this.numDivision.TabIndex = 5;
            this.numDivision.Text = "12";
            this.numDivision.Value = new decimal(new int[] {
            12,
            0,
            0,
            0});
            this.pnlDivision.SetVerticalDock(this.numDivision, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numDivision.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label9
            // 
            this.label9.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlDivision.SetHorizontalDock(this.label9, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label9.Location = new System.Drawing.Point(0, 0);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(200, 40);
            this.label9.TabIndex = 4;
            this.label9.Text = "||データ分割幅||";
            this.label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlDivision.SetVerticalDock(this.label9, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlDivisionAuto
            // 
            this.pnlDivisionAuto.AutoSize = true;
            this.pnlDivisionAuto.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlDivisionAuto.Controls.Add(this.linerPanel5);
            this.pnlDivisionAuto.Controls.Add(this.blnDivisionAuto);
            this.pnlDivisionAuto.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlDivisionAuto.Location = new System.Drawing.Point(0, 70);
            this.pnlDivisionAuto.Name = "pnlDivisionAuto";
            this.pnlDivisionAuto.Size = new System.Drawing.Size(800, 90);
            this.pnlDivisionAuto.TabIndex = 21;
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.label7);
            this.linerPanel5.Controls.Add(this.label8);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 40);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(800, 50);
            this.linerPanel5.TabIndex = 19;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // label7
            // 
            this.label7.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel5.SetHorizontalDock(this.label7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label7.Location = new System.Drawing.Point(400, 0);
            this.label7.Name = "label7";
            this.label7.Padding = new System.Windows.Forms.Padding(20, 0, 20, 0);
            this.label7.Size = new System.Drawing.Size(400, 50);
            this.label7.TabIndex = 3;
            this.label7.Text = "||データ分割幅を任意に設定します。||";
            this.linerPanel5.SetVerticalDock(this.label7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label8
            // 
            this.label8.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel5.SetHorizontalDock(this.label8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label8.Location = new System.Drawing.Point(0, 0);
            this.label8.Name = "label8";
            this.label8.Padding = new System.Windows.Forms.Padding(20, 0, 20, 0);
            this.label8.Size = new System.Drawing.Size(400, 50);
            this.label8.TabIndex = 2;
            this.label8.Text = "||学習を複数行い、最良のモデルを使用します。||";
            this.linerPanel5.SetVerticalDock(this.label8, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // blnDivisionAuto
            // 
            this.blnDivisionAuto.Dock = System.Windows.Forms.DockStyle.Top;
            this.blnDivisionAuto.FalseText = "||手動||";
            this.blnDivisionAuto.Font = new System.Drawing.Font("MS UI Gothic", 18F);
            this.blnDivisionAuto.IsVertical = false;
            this.blnDivisionAuto.Location = new System.Drawing.Point(0, 0);
            this.blnDivisionAuto.Name = "blnDivisionAuto";
            this.blnDivisionAuto.ReversArrange = false;
            this.blnDivisionAuto.Size = new System.Drawing.Size(800, 40);
            this.blnDivisionAuto.Style = Ralvero.Common.UI.BoolBoxStyle.IndicatorSingle;
            this.blnDivisionAuto.TabIndex = 18;
            this.blnDivisionAuto.TrueText = "||自動||";
            this.blnDivisionAuto.Value = true;
            this.blnDivisionAuto.ValueChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // panel3
            // 
            this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel3.Location = new System.Drawing.Point(0, 50);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(800, 20);
            this.panel3.TabIndex = 4;
            // 
            // label2
            // 
            this.label2.Dock = System.Windows.Forms.DockStyle.Top;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label2.Location = new System.Drawing.Point(0, 20);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(800, 30);
            this.label2.TabIndex = 3;
            this.label2.Text = "||AIに学習させるために、データを分割します。分割幅を設定してください。||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel5
            // 
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(800, 20);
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
            this.linerPanel1.Size = new System.Drawing.Size(1200, 243);
            this.linerPanel1.TabIndex = 2;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.cboTrendType);
            this.linerPanel2.Controls.Add(this.lblTrendType);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.linerPanel2.Size = new System.Drawing.Size(1200, 41);
            this.linerPanel2.TabIndex = 16;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // cboTrendType
            // 
            this.cboTrendType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboTrendType.FormattingEnabled = true;
            this.linerPanel2.SetHorizontalDock(this.cboTrendType, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboTrendType.Location = new System.Drawing.Point(108, 8);
            this.cboTrendType.Name = "cboTrendType";
            this.cboTrendType.Size = new System.Drawing.Size(350, 24);
            this.cboTrendType.TabIndex = 2;
            this.linerPanel2.SetVerticalDock(this.cboTrendType, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboTrendType.SelectedIndexChanged += new System.EventHandler(this.cboTrendType_SelectedIndexChanged);
            // 
            // lblTrendType
            // 
            this.lblTrendType.AutoSize = true;
            this.linerPanel2.SetHorizontalDock(this.lblTrendType, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblTrendType.Location = new System.Drawing.Point(3, 12);
            this.lblTrendType.Name = "lblTrendType";
            this.lblTrendType.Size = new System.Drawing.Size(105, 16);
            this.lblTrendType.TabIndex = 1;
            this.lblTrendType.Text = "||グラフ表示値||";
            this.lblTrendType.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel2.SetVerticalDock(this.lblTrendType, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel2
            // 
            this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel2.Location = new System.Drawing.Point(0, 243);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(1200, 40);
            this.panel2.TabIndex = 17;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.label20);
            this.linerPanel3.Controls.Add(this.label21);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 41);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(1200, 36);
            this.linerPanel3.TabIndex = 18;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // label20
            // 
            this.label20.BackColor = System.Drawing.SystemColors.ControlDark;
            this.label20.Font = new System.Drawing.Font("MS UI Gothic", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.label20, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.label20.Location = new System.Drawing.Point(600, 0);
            this.label20.Name = "label20";
            this.label20.Size = new System.Drawing.Size(600, 36);
            this.label20.TabIndex = 1;
            this.label20.Text = "||異常||";
            this.label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel3.SetVerticalDock(this.label20, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label21
            // 
            this.label21.BackColor = System.Drawing.SystemColors.ControlDark;
            this.label21.Font = new System.Drawing.Font("MS UI Gothic", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.label21, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.label21.Location = new System.Drawing.Point(0, 0);
            this.label21.Name = "label21";
            this.label21.Size = new System.Drawing.Size(600, 36);
            this.label21.TabIndex = 2;
            this.label21.Text = "||正常||";
            this.label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel3.SetVerticalDock(this.label21, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel13
            // 
            this.linerPanel13.Controls.Add(this.panel6);
            this.linerPanel13.Controls.Add(this.linerPanelSeparator1);
            this.linerPanel13.Controls.Add(this.panel4);
            this.linerPanel13.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel13.Header.FontSize = 0F;
            this.linerPanel13.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel13.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel13.Header.Text = "";
            this.linerPanel13.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel13.Header.Visible = false;
            this.linerPanel13.Header.Width = 150;
            this.linerPanel13.Location = new System.Drawing.Point(0, 77);
            this.linerPanel13.Name = "linerPanel13";
            this.linerPanel13.Size = new System.Drawing.Size(1200, 520);
            this.linerPanel13.TabIndex = 19;
            this.linerPanel13.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel13.UnderlineVisible = false;
            // 
            // panel6
            // 
            this.panel6.Controls.Add(this.ngGraph);
            this.panel6.Controls.Add(this.lblNgName);
            this.linerPanel13.SetHorizontalDock(this.panel6, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel6.Location = new System.Drawing.Point(604, 0);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(596, 520);
            this.panel6.TabIndex = 6;
            this.linerPanel13.SetVerticalDock(this.panel6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // ngGraph
            // 
            this.ngGraph.CanLineSelect = false;
            this.ngGraph.CanMultiSelect = false;
            this.ngGraph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ngGraph.HeaderText = "";
            this.ngGraph.Location = new System.Drawing.Point(0, 20);
            this.ngGraph.Margin = new System.Windows.Forms.Padding(364, 87, 364, 87);
            this.ngGraph.Name = "ngGraph";
            this.ngGraph.SelectedItem = null;
            this.ngGraph.Size = new System.Drawing.Size(596, 500);
            this.ngGraph.TabIndex = 4;
            this.ngGraph.XAxisTypeAuto = false;
            this.ngGraph.ScaleChanged += new System.EventHandler(this.ngGraph_ScaleChanged);
            this.ngGraph.VBandDragged += new System.EventHandler(this.ngGraph_VBandDragged);
            // 
            // lblNgName
            // 
            this.lblNgName.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblNgName.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblNgName.Location = new System.Drawing.Point(0, 0);
            this.lblNgName.Name = "lblNgName";
            this.lblNgName.Size = new System.Drawing.Size(596, 20);
            this.lblNgName.TabIndex = 14;
            this.lblNgName.Text = "***";
            this.lblNgName.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // linerPanelSeparator1
            // 
            this.linerPanel13.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator1.Location = new System.Drawing.Point(595, 0);
            this.linerPanelSeparator1.Name = "linerPanelSeparator1";
            this.linerPanelSeparator1.Padding = new System.Windows.Forms.Padding(2);
            this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator1.SeparatorWidth = 1;
            this.linerPanelSeparator1.Size = new System.Drawing.Size(9, 520);
            this.linerPanelSeparator1.TabIndex = 2;
            this.linerPanel13.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.okGraph);
            this.panel4.Controls.Add(this.lblOkName);
            this.linerPanel13.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(595, 520);
            this.panel4.TabIndex = 5;
            this.linerPanel13.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // okGraph
            // 
            this.okGraph.CanLineSelect = false;
            this.okGraph.CanMultiSelect = false;
            this.okGraph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.okGraph.HeaderText = "";
            this.okGraph.Location = new System.Drawing.Point(0, 20);
            this.okGraph.Margin = new System.Windows.Forms.Padding(364, 87, 364, 87);
            this.okGraph.Name = "okGraph";
            this.okGraph.SelectedItem = null;
            this.okGraph.Size = new System.Drawing.Size(595, 500);
            this.okGraph.TabIndex = 3;
            this.okGraph.XAxisTypeAuto = false;
            this.okGraph.ScaleChanged += new System.EventHandler(this.okGraph_ScaleChanged);
            this.okGraph.VBandDragged += new System.EventHandler(this.okGraph_VBandDragged);
            // 
            // lblOkName
            // 
            this.lblOkName.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblOkName.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblOkName.Location = new System.Drawing.Point(0, 0);
            this.lblOkName.Name = "lblOkName";
            this.lblOkName.Size = new System.Drawing.Size(595, 20);
            this.lblOkName.TabIndex = 13;
            this.lblOkName.Text = "***";
            this.lblOkName.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label1
            // 
            this.label1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label1.Location = new System.Drawing.Point(0, 597);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(1200, 20);
            this.label1.TabIndex = 14;
            this.label1.Text = "||※学習可能な期間ごとに分割したグラフを表示しています。||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // pnlGraph
            // 
            this.pnlGraph.Controls.Add(this.linerPanel13);
            this.pnlGraph.Controls.Add(this.label1);
            this.pnlGraph.Controls.Add(this.linerPanel3);
            this.pnlGraph.Controls.Add(this.linerPanel2);
            this.pnlGraph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlGraph.Location = new System.Drawing.Point(0, 283);
            this.pnlGraph.Name = "pnlGraph";
            this.pnlGraph.Size = new System.Drawing.Size(1200, 617);
            this.pnlGraph.TabIndex = 14;
            // 
            // DivisionPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "DivisionPage";
            this.Size = new System.Drawing.Size(1300, 900);
            this.pnlMain.ResumeLayout(false);
            this.pnlMain.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.pnlThinnedCount.ResumeLayout(false);
            this.pnlThinnedCount.PerformLayout();
            this.pnlDivision.ResumeLayout(false);
            this.pnlDivision.PerformLayout();
            this.pnlDivisionAuto.ResumeLayout(false);
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel13.ResumeLayout(false);
            this.panel6.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.pnlGraph.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Panel panel5;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Ralvero.Common.UI.LinerPanel pnlDivision;
        private System.Windows.Forms.Label lblDivisionRange;
        private Ralvero.Common.UI.NumericBox numDivision;
        private System.Windows.Forms.Label label9;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.ComboBox cboTrendType;
        private System.Windows.Forms.Label lblTrendType;
        private System.Windows.Forms.Panel panel2;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.Label label20;
        private System.Windows.Forms.Label label21;
        private Ralvero.Common.UI.LinerPanel linerPanel13;
        private TrendGraph ngGraph;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator1;
        private TrendGraph okGraph;
        private System.Windows.Forms.Panel panel6;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Label lblOkName;
        private System.Windows.Forms.Label lblNgName;
        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.LinerPanel pnlThinnedCount;
        private Ralvero.Common.UI.NumericBox numThinnedCount;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label lblThinnedCountRange;
        private System.Windows.Forms.Panel pnlDivisionAuto;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Label label8;
        private Ralvero.Common.UI.BoolBox blnDivisionAuto;
        private System.Windows.Forms.Panel pnlGraph;
    }
}
