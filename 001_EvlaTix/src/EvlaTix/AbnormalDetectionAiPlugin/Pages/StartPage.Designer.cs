namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    partial class StartPage
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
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
        /// デザイナー サポートに必要なメソッドです。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(StartPage));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.btnTestOnly = new EvlaTix.KMLib.Controls.KmButton();
            this.btnOldResult = new EvlaTix.KMLib.Controls.KmButton();
            this.btnHighSamplingCsv = new EvlaTix.KMLib.Controls.KmButton();
            this.btnHighSampling = new EvlaTix.KMLib.Controls.KmButton();
            this.panel8 = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.btnCsv = new EvlaTix.KMLib.Controls.KmButton();
            this.panel3 = new System.Windows.Forms.Panel();
            this.btnMachineDiagnosis = new EvlaTix.KMLib.Controls.KmButton();
            this.panel6 = new System.Windows.Forms.Panel();
            this.btnProcess = new EvlaTix.KMLib.Controls.KmButton();
            this.panel4 = new System.Windows.Forms.Panel();
            this.label2 = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.panel9 = new System.Windows.Forms.Panel();
            this.panel13 = new System.Windows.Forms.Panel();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.panel14 = new System.Windows.Forms.Panel();
            this.panel7 = new System.Windows.Forms.Panel();
            this.panel11 = new System.Windows.Forms.Panel();
            this.panel10 = new System.Windows.Forms.Panel();
            this.panel12 = new System.Windows.Forms.Panel();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Size = new System.Drawing.Size(1031, 700);
            this.pnlMain.TabIndex = 1;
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
            this.linerPanel1.Size = new System.Drawing.Size(1031, 700);
            this.linerPanel1.TabIndex = 2;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // panel1
            // 
            this.panel1.AutoSize = true;
            this.panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel1.Controls.Add(this.linerPanel4);
            this.panel1.Controls.Add(this.panel13);
            this.panel1.Controls.Add(this.linerPanel3);
            this.panel1.Controls.Add(this.panel8);
            this.panel1.Controls.Add(this.linerPanel2);
            this.panel1.Controls.Add(this.panel4);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Controls.Add(this.panel2);
            this.panel1.Controls.Add(this.label1);
            this.panel1.Controls.Add(this.panel5);
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel1.Location = new System.Drawing.Point(60, 0);
            this.panel1.MaximumSize = new System.Drawing.Size(910, 0);
            this.panel1.MinimumSize = new System.Drawing.Size(910, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(910, 640);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.None);
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.btnOldResult);
            this.linerPanel3.Controls.Add(this.panel7);
            this.linerPanel3.Controls.Add(this.btnHighSamplingCsv);
            this.linerPanel3.Controls.Add(this.panel9);
            this.linerPanel3.Controls.Add(this.btnHighSampling);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 390);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(910, 120);
            this.linerPanel3.TabIndex = 10;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // btnTestOnly
            // 
            this.btnTestOnly.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnTestOnly.BackgroundImage")));
            this.btnTestOnly.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnTestOnly.BackgroundSize = 0;
            this.btnTestOnly.DisabledImage = null;
            this.btnTestOnly.EnabledImage = null;
            this.btnTestOnly.FillColor = System.Drawing.Color.Transparent;
            this.btnTestOnly.FillColor2 = System.Drawing.Color.Transparent;
            this.btnTestOnly.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.btnTestOnly, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.btnTestOnly.Location = new System.Drawing.Point(0, 0);
            this.btnTestOnly.Name = "btnTestOnly";
            this.btnTestOnly.Size = new System.Drawing.Size(296, 120);
            this.btnTestOnly.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnTestOnly.TabIndex = 5;
            this.btnTestOnly.Text = "||以前の学習結果で推論||";
            this.btnTestOnly.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.btnTestOnly, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnTestOnly.Click += new System.EventHandler(this.btnTestOnly_Click);
            // 
            // btnOldResult
            // 
            this.btnOldResult.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOldResult.BackgroundImage")));
            this.btnOldResult.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOldResult.BackgroundSize = 0;
            this.btnOldResult.DisabledImage = null;
            this.btnOldResult.EnabledImage = null;
            this.btnOldResult.FillColor = System.Drawing.Color.Transparent;
            this.btnOldResult.FillColor2 = System.Drawing.Color.Transparent;
            this.btnOldResult.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.btnOldResult, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.btnOldResult.Location = new System.Drawing.Point(613, 0);
            this.btnOldResult.Name = "btnOldResult";
            this.btnOldResult.Size = new System.Drawing.Size(297, 120);
            this.btnOldResult.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnOldResult.TabIndex = 2;
            this.btnOldResult.Text = "||以前の学習結果からデータを選択||";
            this.btnOldResult.UseVisualStyleBackColor = true;
            this.linerPanel3.SetVerticalDock(this.btnOldResult, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnOldResult.Click += new System.EventHandler(this.btnOldResult_Click);
            // 
            // btnHighSamplingCsv
            // 
            this.btnHighSamplingCsv.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnHighSamplingCsv.BackgroundImage")));
            this.btnHighSamplingCsv.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnHighSamplingCsv.BackgroundSize = 0;
            this.btnHighSamplingCsv.DisabledImage = null;
            this.btnHighSamplingCsv.EnabledImage = null;
            this.btnHighSamplingCsv.FillColor = System.Drawing.Color.Transparent;
            this.btnHighSamplingCsv.FillColor2 = System.Drawing.Color.Transparent;
            this.btnHighSamplingCsv.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.btnHighSamplingCsv, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.btnHighSamplingCsv.Location = new System.Drawing.Point(306, 0);
            this.btnHighSamplingCsv.Name = "btnHighSamplingCsv";
            this.btnHighSamplingCsv.Size = new System.Drawing.Size(297, 120);
            this.btnHighSamplingCsv.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnHighSamplingCsv.TabIndex = 8;
            this.btnHighSamplingCsv.Text = "||高サンプリングデータ(CSV連携)||";
            this.btnHighSamplingCsv.UseVisualStyleBackColor = true;
            this.linerPanel3.SetVerticalDock(this.btnHighSamplingCsv, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnHighSamplingCsv.Click += new System.EventHandler(this.btnHighSamplingCsv_Click);
            // 
            // btnHighSampling
            // 
            this.btnHighSampling.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnHighSampling.BackgroundImage")));
            this.btnHighSampling.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnHighSampling.BackgroundSize = 0;
            this.btnHighSampling.DisabledImage = null;
            this.btnHighSampling.EnabledImage = null;
            this.btnHighSampling.FillColor = System.Drawing.Color.Transparent;
            this.btnHighSampling.FillColor2 = System.Drawing.Color.Transparent;
            this.btnHighSampling.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.btnHighSampling, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.btnHighSampling.Location = new System.Drawing.Point(0, 0);
            this.btnHighSampling.Name = "btnHighSampling";
            this.btnHighSampling.Size = new System.Drawing.Size(296, 120);
            this.btnHighSampling.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnHighSampling.TabIndex = 6;
            this.btnHighSampling.Text = "||高サンプリングデータ||";
            this.btnHighSampling.UseVisualStyleBackColor = true;
            this.linerPanel3.SetVerticalDock(this.btnHighSampling, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnHighSampling.Click += new System.EventHandler(this.btnHighSampling_Click);
            // 
            // panel8
            // 
            this.panel8.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel8.Location = new System.Drawing.Point(0, 380);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(910, 10);
            this.panel8.TabIndex = 8;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.btnCsv);
            this.linerPanel2.Controls.Add(this.panel3);
            this.linerPanel2.Controls.Add(this.btnMachineDiagnosis);
            this.linerPanel2.Controls.Add(this.panel6);
            this.linerPanel2.Controls.Add(this.btnProcess);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 260);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(910, 120);
            this.linerPanel2.TabIndex = 9;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // btnCsv
            // 
            this.btnCsv.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCsv.BackgroundImage")));
            this.btnCsv.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCsv.BackgroundSize = 0;
            this.btnCsv.DisabledImage = null;
            this.btnCsv.EnabledImage = null;
            this.btnCsv.FillColor = System.Drawing.Color.Transparent;
            this.btnCsv.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCsv.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.btnCsv, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.btnCsv.Location = new System.Drawing.Point(613, 0);
            this.btnCsv.Name = "btnCsv";
            this.btnCsv.Size = new System.Drawing.Size(297, 120);
            this.btnCsv.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnCsv.TabIndex = 1;
            this.btnCsv.Text = "||CSVファイル||";
            this.btnCsv.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnCsv, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnCsv.Click += new System.EventHandler(this.btnCsv_Click);
            // 
            // panel3
            // 
            this.linerPanel2.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.panel3.Location = new System.Drawing.Point(603, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(10, 120);
            this.panel3.TabIndex = 3;
            this.linerPanel2.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnMachineDiagnosis
            // 
            this.btnMachineDiagnosis.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMachineDiagnosis.BackgroundImage")));
            this.btnMachineDiagnosis.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMachineDiagnosis.BackgroundSize = 0;
            this.btnMachineDiagnosis.DisabledImage = null;
            this.btnMachineDiagnosis.EnabledImage = null;
            this.btnMachineDiagnosis.FillColor = System.Drawing.Color.Transparent;
            this.btnMachineDiagnosis.FillColor2 = System.Drawing.Color.Transparent;
            this.btnMachineDiagnosis.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.btnMachineDiagnosis, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.btnMachineDiagnosis.Location = new System.Drawing.Point(306, 0);
            this.btnMachineDiagnosis.Name = "btnMachineDiagnosis";
            this.btnMachineDiagnosis.Size = new System.Drawing.Size(297, 120);
            this.btnMachineDiagnosis.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnMachineDiagnosis.TabIndex = 5;
            this.btnMachineDiagnosis.Text = "||設備故障診断||";
            this.btnMachineDiagnosis.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnMachineDiagnosis, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnMachineDiagnosis.Click += new System.EventHandler(this.btnMachineDiagnosis_Click);
            // 
            // panel6
            // 
            this.linerPanel2.SetHorizontalDock(this.panel6, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.panel6.Location = new System.Drawing.Point(296, 0);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(10, 120);
            this.panel6.TabIndex = 4;
            this.linerPanel2.SetVerticalDock(this.panel6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnProcess
            // 
            this.btnProcess.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnProcess.BackgroundImage")));
            this.btnProcess.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnProcess.BackgroundSize = 0;
            this.btnProcess.DisabledImage = null;
            this.btnProcess.EnabledImage = null;
            this.btnProcess.FillColor = System.Drawing.Color.Transparent;
            this.btnProcess.FillColor2 = System.Drawing.Color.Transparent;
            this.btnProcess.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.btnProcess, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.btnProcess.Location = new System.Drawing.Point(0, 0);
            this.btnProcess.Name = "btnProcess";
            this.btnProcess.Size = new System.Drawing.Size(296, 120);
            this.btnProcess.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnProcess.TabIndex = 0;
            this.btnProcess.Text = "||KOM-MICS\r\n工程データ||";
            this.btnProcess.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnProcess, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnProcess.Click += new System.EventHandler(this.btnProcess_Click);
            // 
            // panel4
            // 
            this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel4.Location = new System.Drawing.Point(0, 210);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(910, 50);
            this.panel4.TabIndex = 7;
            // 
            // label2
            // 
            this.label2.Dock = System.Windows.Forms.DockStyle.Top;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label2.Location = new System.Drawing.Point(0, 180);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(910, 30);
            this.label2.TabIndex = 4;
            this.label2.Text = "||異常検知の対象とするデータを選択してください。||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel2
            // 
            this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel2.Location = new System.Drawing.Point(0, 130);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(910, 50);
            this.panel2.TabIndex = 2;
            // 
            // label1
            // 
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 26.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label1.Location = new System.Drawing.Point(0, 10);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(910, 120);
            this.label1.TabIndex = 1;
            this.label1.Text = "||KOM-MICS 異常検知AIへようこそ||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel5
            // 
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(910, 10);
            this.panel5.TabIndex = 9;
            // 
            // panel9
            // 
            this.linerPanel3.SetHorizontalDock(this.panel9, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.panel9.Location = new System.Drawing.Point(296, 0);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(10, 120);
            this.panel9.TabIndex = 9;
            this.linerPanel3.SetVerticalDock(this.panel9, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel13
            // 
            this.panel13.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel13.Location = new System.Drawing.Point(0, 510);
            this.panel13.Name = "panel13";
            this.panel13.Size = new System.Drawing.Size(910, 10);
            this.panel13.TabIndex = 11;
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.panel10);
            this.linerPanel4.Controls.Add(this.panel12);
            this.linerPanel4.Controls.Add(this.panel14);
            this.linerPanel4.Controls.Add(this.panel11);
            this.linerPanel4.Controls.Add(this.btnTestOnly);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 520);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(910, 120);
            this.linerPanel4.TabIndex = 12;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // panel14
            // 
            this.linerPanel4.SetHorizontalDock(this.panel14, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel14.Location = new System.Drawing.Point(306, 0);
            this.panel14.Name = "panel14";
            this.panel14.Size = new System.Drawing.Size(297, 120);
            this.panel14.TabIndex = 10;
            this.linerPanel4.SetVerticalDock(this.panel14, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel7
            // 
            this.linerPanel3.SetHorizontalDock(this.panel7, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.panel7.Location = new System.Drawing.Point(603, 0);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(10, 120);
            this.panel7.TabIndex = 13;
            this.linerPanel3.SetVerticalDock(this.panel7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel11
            // 
            this.linerPanel4.SetHorizontalDock(this.panel11, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.panel11.Location = new System.Drawing.Point(296, 0);
            this.panel11.Name = "panel11";
            this.panel11.Size = new System.Drawing.Size(10, 120);
            this.panel11.TabIndex = 14;
            this.linerPanel4.SetVerticalDock(this.panel11, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel10
            // 
            this.linerPanel4.SetHorizontalDock(this.panel10, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel10.Location = new System.Drawing.Point(613, 0);
            this.panel10.Name = "panel10";
            this.panel10.Size = new System.Drawing.Size(297, 120);
            this.panel10.TabIndex = 15;
            this.linerPanel4.SetVerticalDock(this.panel10, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel12
            // 
            this.linerPanel4.SetHorizontalDock(this.panel12, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.panel12.Location = new System.Drawing.Point(603, 0);
            this.panel12.Name = "panel12";
            this.panel12.Size = new System.Drawing.Size(10, 120);
            this.panel12.TabIndex = 16;
            this.linerPanel4.SetVerticalDock(this.panel12, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // StartPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "StartPage";
            this.Size = new System.Drawing.Size(1131, 700);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Panel panel5;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private EvlaTix.KMLib.Controls.KmButton btnOldResult;
        private System.Windows.Forms.Panel panel3;
        private EvlaTix.KMLib.Controls.KmButton btnCsv;
        private System.Windows.Forms.Panel panel6;
        private EvlaTix.KMLib.Controls.KmButton btnProcess;
        private System.Windows.Forms.Label label2;
        private EvlaTix.KMLib.Controls.KmButton btnTestOnly;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.Panel panel8;
        private EvlaTix.KMLib.Controls.KmButton btnMachineDiagnosis;
        private EvlaTix.KMLib.Controls.KmButton btnHighSampling;
        private EvlaTix.KMLib.Controls.KmButton btnHighSamplingCsv;
        private System.Windows.Forms.Panel panel9;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Panel panel14;
        private System.Windows.Forms.Panel panel13;
        private System.Windows.Forms.Panel panel11;
        private System.Windows.Forms.Panel panel7;
        private System.Windows.Forms.Panel panel10;
        private System.Windows.Forms.Panel panel12;
    }
}
