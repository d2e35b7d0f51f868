namespace Ralvero.Common.Device
{
    partial class PlcDebugValueConfigForm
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

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。
        /// このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.panel1 = new System.Windows.Forms.Panel();
            this.pnlDelay = new Ralvero.Common.UI.LinerPanel();
            this.numDelay = new Ralvero.Common.UI.NumericBox();
            this.label4 = new System.Windows.Forms.Label();
            this.pnlSyncKey = new Ralvero.Common.UI.LinerPanel();
            this.txtSyncKey = new System.Windows.Forms.TextBox();
            this.label2 = new System.Windows.Forms.Label();
            this.btnOk = new System.Windows.Forms.Button();
            this.pnlCycleMsec = new Ralvero.Common.UI.LinerPanel();
            this.numCycleMsec = new Ralvero.Common.UI.NumericBox();
            this.label7 = new System.Windows.Forms.Label();
            this.pnlColIndex = new Ralvero.Common.UI.LinerPanel();
            this.numColIndex = new Ralvero.Common.UI.NumericBox();
            this.label13 = new System.Windows.Forms.Label();
            this.pnlFilePath = new Ralvero.Common.UI.LinerPanel();
            this.txtFilePath = new System.Windows.Forms.TextBox();
            this.label12 = new System.Windows.Forms.Label();
            this.pnlRatio = new Ralvero.Common.UI.LinerPanel();
            this.numRatio = new Ralvero.Common.UI.NumericBox();
            this.label11 = new System.Windows.Forms.Label();
            this.pnlAmpValue = new Ralvero.Common.UI.LinerPanel();
            this.numAmpValue = new Ralvero.Common.UI.NumericBox();
            this.label10 = new System.Windows.Forms.Label();
            this.pnlNoiseValue = new Ralvero.Common.UI.LinerPanel();
            this.numNoiseValue = new Ralvero.Common.UI.NumericBox();
            this.label3 = new System.Windows.Forms.Label();
            this.pnlBaseValue = new Ralvero.Common.UI.LinerPanel();
            this.numBaseValue = new Ralvero.Common.UI.NumericBox();
            this.label9 = new System.Windows.Forms.Label();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.cboMode = new System.Windows.Forms.ComboBox();
            this.label1 = new System.Windows.Forms.Label();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlPattern = new Ralvero.Common.UI.LinerPanel();
            this.txtPattern = new System.Windows.Forms.TextBox();
            this.label5 = new System.Windows.Forms.Label();
            this.panel1.SuspendLayout();
            this.pnlDelay.SuspendLayout();
            this.pnlSyncKey.SuspendLayout();
            this.pnlCycleMsec.SuspendLayout();
            this.pnlColIndex.SuspendLayout();
            this.pnlFilePath.SuspendLayout();
            this.pnlRatio.SuspendLayout();
            this.pnlAmpValue.SuspendLayout();
            this.pnlNoiseValue.SuspendLayout();
            this.pnlBaseValue.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.pnlPattern.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.pnlDelay);
            this.panel1.Controls.Add(this.pnlSyncKey);
            this.panel1.Controls.Add(this.btnOk);
            this.panel1.Controls.Add(this.pnlCycleMsec);
            this.panel1.Controls.Add(this.pnlPattern);
            this.panel1.Controls.Add(this.pnlColIndex);
            this.panel1.Controls.Add(this.pnlFilePath);
            this.panel1.Controls.Add(this.pnlRatio);
            this.panel1.Controls.Add(this.pnlAmpValue);
            this.panel1.Controls.Add(this.pnlNoiseValue);
            this.panel1.Controls.Add(this.pnlBaseValue);
            this.panel1.Controls.Add(this.linerPanel1);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Padding = new System.Windows.Forms.Padding(3);
            this.panel1.Size = new System.Drawing.Size(235, 353);
            this.panel1.TabIndex = 1;
            // 
            // pnlDelay
            // 
            this.pnlDelay.Controls.Add(this.numDelay);
            this.pnlDelay.Controls.Add(this.label4);
            this.pnlDelay.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlDelay.Location = new System.Drawing.Point(3, 263);
            this.pnlDelay.Name = "pnlDelay";
            this.pnlDelay.Padding = new System.Windows.Forms.Padding(1);
            this.pnlDelay.Size = new System.Drawing.Size(229, 26);
            this.pnlDelay.TabIndex = 17;
            this.pnlDelay.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlDelay.UnderlineVisible = false;
            // 
            // numDelay
            // 
            this.numDelay.CanInputText = false;
            this.pnlDelay.SetHorizontalDock(this.numDelay, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numDelay.Location = new System.Drawing.Point(101, 4);
            this.numDelay.Name = "numDelay";
            this.numDelay.RangeLabel = null;
            this.numDelay.Size = new System.Drawing.Size(121, 19);
            this.numDelay.TabIndex = 1;
            this.numDelay.Text = "0";
            this.numDelay.Value = 0;
            this.pnlDelay.SetVerticalDock(this.numDelay, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numDelay.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label4
            // 
            this.pnlDelay.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(1, 1);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(100, 24);
            this.label4.TabIndex = 0;
            this.label4.Text = "Delay[sec]";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlDelay.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlSyncKey
            // 
            this.pnlSyncKey.Controls.Add(this.txtSyncKey);
            this.pnlSyncKey.Controls.Add(this.label2);
            this.pnlSyncKey.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlSyncKey.Location = new System.Drawing.Point(3, 237);
            this.pnlSyncKey.Name = "pnlSyncKey";
            this.pnlSyncKey.Padding = new System.Windows.Forms.Padding(1);
            this.pnlSyncKey.Size = new System.Drawing.Size(229, 26);
            this.pnlSyncKey.TabIndex = 16;
            this.pnlSyncKey.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlSyncKey.UnderlineVisible = false;
            // 
            // txtSyncKey
            // 
            this.pnlSyncKey.SetHorizontalDock(this.txtSyncKey, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.txtSyncKey.Location = new System.Drawing.Point(101, 4);
            this.txtSyncKey.Name = "txtSyncKey";
            this.txtSyncKey.Size = new System.Drawing.Size(121, 19);
            this.txtSyncKey.TabIndex = 1;
            this.pnlSyncKey.SetVerticalDock(this.txtSyncKey, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.txtSyncKey.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label2
            // 
            this.pnlSyncKey.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(1, 1);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(100, 24);
            this.label2.TabIndex = 0;
            this.label2.Text = "Sync Key";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlSyncKey.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnOk
            // 
            this.btnOk.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.btnOk.Location = new System.Drawing.Point(3, 317);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(229, 33);
            this.btnOk.TabIndex = 9;
            this.btnOk.Text = "OK";
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // pnlCycleMsec
            // 
            this.pnlCycleMsec.Controls.Add(this.numCycleMsec);
            this.pnlCycleMsec.Controls.Add(this.label7);
            this.pnlCycleMsec.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlCycleMsec.Location = new System.Drawing.Point(3, 211);
            this.pnlCycleMsec.Name = "pnlCycleMsec";
            this.pnlCycleMsec.Padding = new System.Windows.Forms.Padding(1);
            this.pnlCycleMsec.Size = new System.Drawing.Size(229, 26);
            this.pnlCycleMsec.TabIndex = 6;
            this.pnlCycleMsec.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlCycleMsec.UnderlineVisible = false;
            // 
            // numCycleMsec
            // 
            this.numCycleMsec.CanInputText = false;
            this.pnlCycleMsec.SetHorizontalDock(this.numCycleMsec, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numCycleMsec.Location = new System.Drawing.Point(101, 4);
            this.numCycleMsec.Name = "numCycleMsec";
            this.numCycleMsec.RangeLabel = null;
            this.numCycleMsec.Size = new System.Drawing.Size(121, 19);
            this.numCycleMsec.TabIndex = 1;
            this.numCycleMsec.Text = "0";
            this.numCycleMsec.Value = 0;
            this.pnlCycleMsec.SetVerticalDock(this.numCycleMsec, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numCycleMsec.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label7
            // 
            this.pnlCycleMsec.SetHorizontalDock(this.label7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label7.Location = new System.Drawing.Point(1, 1);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(100, 24);
            this.label7.TabIndex = 0;
            this.label7.Text = "Cycle Time[msec]";
            this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlCycleMsec.SetVerticalDock(this.label7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlColIndex
            // 
            this.pnlColIndex.Controls.Add(this.numColIndex);
            this.pnlColIndex.Controls.Add(this.label13);
            this.pnlColIndex.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlColIndex.Location = new System.Drawing.Point(3, 159);
            this.pnlColIndex.Name = "pnlColIndex";
            this.pnlColIndex.Padding = new System.Windows.Forms.Padding(1);
            this.pnlColIndex.Size = new System.Drawing.Size(229, 26);
            this.pnlColIndex.TabIndex = 15;
            this.pnlColIndex.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlColIndex.UnderlineVisible = false;
            // 
            // numColIndex
            // 
            this.numColIndex.CanInputText = false;
            this.pnlColIndex.SetHorizontalDock(this.numColIndex, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numColIndex.Location = new System.Drawing.Point(101, 4);
            this.numColIndex.Name = "numColIndex";
            this.numColIndex.RangeLabel = null;
            this.numColIndex.Size = new System.Drawing.Size(121, 19);
            this.numColIndex.TabIndex = 1;
            this.numColIndex.Text = "0";
            this.numColIndex.Value = 0;
            this.pnlColIndex.SetVerticalDock(this.numColIndex, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numColIndex.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label13
            // 
            this.pnlColIndex.SetHorizontalDock(this.label13, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label13.Location = new System.Drawing.Point(1, 1);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(100, 24);
            this.label13.TabIndex = 0;
            this.label13.Text = "Col Index";
            this.label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlColIndex.SetVerticalDock(this.label13, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlFilePath
            // 
            this.pnlFilePath.Controls.Add(this.txtFilePath);
            this.pnlFilePath.Controls.Add(this.label12);
            this.pnlFilePath.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlFilePath.Location = new System.Drawing.Point(3, 133);
            this.pnlFilePath.Name = "pnlFilePath";
            this.pnlFilePath.Padding = new System.Windows.Forms.Padding(1);
            this.pnlFilePath.Size = new System.Drawing.Size(229, 26);
            this.pnlFilePath.TabIndex = 14;
            this.pnlFilePath.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlFilePath.UnderlineVisible = false;
            // 
            // txtFilePath
            // 
            this.pnlFilePath.SetHorizontalDock(this.txtFilePath, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.txtFilePath.Location = new System.Drawing.Point(101, 4);
            this.txtFilePath.Name = "txtFilePath";
            this.txtFilePath.Size = new System.Drawing.Size(121, 19);
            this.txtFilePath.TabIndex = 1;
            this.pnlFilePath.SetVerticalDock(this.txtFilePath, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.txtFilePath.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label12
            // 
            this.pnlFilePath.SetHorizontalDock(this.label12, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label12.Location = new System.Drawing.Point(1, 1);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(100, 24);
            this.label12.TabIndex = 0;
            this.label12.Text = "File";
            this.label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlFilePath.SetVerticalDock(this.label12, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlRatio
            // 
            this.pnlRatio.Controls.Add(this.numRatio);
            this.pnlRatio.Controls.Add(this.label11);
            this.pnlRatio.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlRatio.Location = new System.Drawing.Point(3, 107);
            this.pnlRatio.Name = "pnlRatio";
            this.pnlRatio.Padding = new System.Windows.Forms.Padding(1);
            this.pnlRatio.Size = new System.Drawing.Size(229, 26);
            this.pnlRatio.TabIndex = 13;
            this.pnlRatio.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlRatio.UnderlineVisible = false;
            // 
            // numRatio
            // 
            this.numRatio.CanInputText = false;
            this.pnlRatio.SetHorizontalDock(this.numRatio, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numRatio.Location = new System.Drawing.Point(101, 4);
            this.numRatio.Name = "numRatio";
            this.numRatio.RangeLabel = null;
            this.numRatio.Size = new System.Drawing.Size(121, 19);
            this.numRatio.TabIndex = 1;
            this.numRatio.Text = "0";
            this.numRatio.Value = 0;
            this.pnlRatio.SetVerticalDock(this.numRatio, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numRatio.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label11
            // 
            this.pnlRatio.SetHorizontalDock(this.label11, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label11.Location = new System.Drawing.Point(1, 1);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(100, 24);
            this.label11.TabIndex = 0;
            this.label11.Text = "Ratio";
            this.label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlRatio.SetVerticalDock(this.label11, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlAmpValue
            // 
            this.pnlAmpValue.Controls.Add(this.numAmpValue);
            this.pnlAmpValue.Controls.Add(this.label10);
            this.pnlAmpValue.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlAmpValue.Location = new System.Drawing.Point(3, 81);
            this.pnlAmpValue.Name = "pnlAmpValue";
            this.pnlAmpValue.Padding = new System.Windows.Forms.Padding(1);
            this.pnlAmpValue.Size = new System.Drawing.Size(229, 26);
            this.pnlAmpValue.TabIndex = 12;
            this.pnlAmpValue.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlAmpValue.UnderlineVisible = false;
            // 
            // numAmpValue
            // 
            this.numAmpValue.CanInputText = false;
            this.pnlAmpValue.SetHorizontalDock(this.numAmpValue, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numAmpValue.Location = new System.Drawing.Point(101, 4);
            this.numAmpValue.Name = "numAmpValue";
            this.numAmpValue.RangeLabel = null;
            this.numAmpValue.Size = new System.Drawing.Size(121, 19);
            this.numAmpValue.TabIndex = 1;
            this.numAmpValue.Text = "0";
            this.numAmpValue.Value = 0;
            this.pnlAmpValue.SetVerticalDock(this.numAmpValue, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numAmpValue.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label10
            // 
            this.pnlAmpValue.SetHorizontalDock(this.label10, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label10.Location = new System.Drawing.Point(1, 1);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(100, 24);
            this.label10.TabIndex = 0;
            this.label10.Text = "Amp Value";
            this.label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlAmpValue.SetVerticalDock(this.label10, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlNoiseValue
            // 
            this.pnlNoiseValue.Controls.Add(this.numNoiseValue);
            this.pnlNoiseValue.Controls.Add(this.label3);
            this.pnlNoiseValue.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlNoiseValue.Location = new System.Drawing.Point(3, 55);
            this.pnlNoiseValue.Name = "pnlNoiseValue";
            this.pnlNoiseValue.Padding = new System.Windows.Forms.Padding(1);
            this.pnlNoiseValue.Size = new System.Drawing.Size(229, 26);
            this.pnlNoiseValue.TabIndex = 2;
            this.pnlNoiseValue.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlNoiseValue.UnderlineVisible = false;
            // 
            // numNoiseValue
            // 
            this.numNoiseValue.CanInputText = false;
            this.pnlNoiseValue.SetHorizontalDock(this.numNoiseValue, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numNoiseValue.Location = new System.Drawing.Point(101, 4);
            this.numNoiseValue.Name = "numNoiseValue";
            this.numNoiseValue.RangeLabel = null;
            this.numNoiseValue.Size = new System.Drawing.Size(121, 19);
            this.numNoiseValue.TabIndex = 1;
            this.numNoiseValue.Text = "0";
            this.numNoiseValue.Value = 0;
            this.pnlNoiseValue.SetVerticalDock(this.numNoiseValue, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numNoiseValue.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label3
            // 
            this.pnlNoiseValue.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(1, 1);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(100, 24);
            this.label3.TabIndex = 0;
            this.label3.Text = "Noise Value";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlNoiseValue.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlBaseValue
            // 
            this.pnlBaseValue.Controls.Add(this.numBaseValue);
            this.pnlBaseValue.Controls.Add(this.label9);
            this.pnlBaseValue.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlBaseValue.Location = new System.Drawing.Point(3, 29);
            this.pnlBaseValue.Name = "pnlBaseValue";
            this.pnlBaseValue.Padding = new System.Windows.Forms.Padding(1);
            this.pnlBaseValue.Size = new System.Drawing.Size(229, 26);
            this.pnlBaseValue.TabIndex = 11;
            this.pnlBaseValue.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlBaseValue.UnderlineVisible = false;
            // 
            // numBaseValue
            // 
            this.numBaseValue.CanInputText = false;
            this.pnlBaseValue.SetHorizontalDock(this.numBaseValue, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numBaseValue.Location = new System.Drawing.Point(101, 4);
            this.numBaseValue.Name = "numBaseValue";
            this.numBaseValue.RangeLabel = null;
            this.numBaseValue.Size = new System.Drawing.Size(121, 19);
            this.numBaseValue.TabIndex = 1;
            this.numBaseValue.Text = "0";
            this.numBaseValue.Value = 0;
            this.pnlBaseValue.SetVerticalDock(this.numBaseValue, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numBaseValue.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label9
            // 
            this.pnlBaseValue.SetHorizontalDock(this.label9, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label9.Location = new System.Drawing.Point(1, 1);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(100, 24);
            this.label9.TabIndex = 0;
            this.label9.Text = "Base Value";
            this.label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlBaseValue.SetVerticalDock(this.label9, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.cboMode);
            this.linerPanel1.Controls.Add(this.label1);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Location = new System.Drawing.Point(3, 3);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(1);
            this.linerPanel1.Size = new System.Drawing.Size(229, 26);
            this.linerPanel1.TabIndex = 7;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // cboMode
            // 
            this.cboMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboMode.FormattingEnabled = true;
            this.linerPanel1.SetHorizontalDock(this.cboMode, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboMode.Location = new System.Drawing.Point(101, 3);
            this.cboMode.Name = "cboMode";
            this.cboMode.Size = new System.Drawing.Size(121, 20);
            this.cboMode.TabIndex = 1;
            this.linerPanel1.SetVerticalDock(this.cboMode, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboMode.SelectedIndexChanged += new System.EventHandler(this.ctl_Change);
            // 
            // label1
            // 
            this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(1, 1);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(100, 24);
            this.label1.TabIndex = 0;
            this.label1.Text = "Mode";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // pnlPattern
            // 
            this.pnlPattern.Controls.Add(this.txtPattern);
            this.pnlPattern.Controls.Add(this.label5);
            this.pnlPattern.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlPattern.Location = new System.Drawing.Point(3, 185);
            this.pnlPattern.Name = "pnlPattern";
            this.pnlPattern.Padding = new System.Windows.Forms.Padding(1);
            this.pnlPattern.Size = new System.Drawing.Size(229, 26);
            this.pnlPattern.TabIndex = 18;
            this.pnlPattern.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlPattern.UnderlineVisible = false;
            // 
            // txtPattern
            // 
            this.pnlPattern.SetHorizontalDock(this.txtPattern, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.txtPattern.Location = new System.Drawing.Point(101, 4);
            this.txtPattern.Name = "txtPattern";
            this.txtPattern.Size = new System.Drawing.Size(121, 19);
            this.txtPattern.TabIndex = 1;
            this.pnlPattern.SetVerticalDock(this.txtPattern, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label5
            // 
            this.pnlPattern.SetHorizontalDock(this.label5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label5.Location = new System.Drawing.Point(1, 1);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(100, 24);
            this.label5.TabIndex = 0;
            this.label5.Text = "Pattern";
            this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlPattern.SetVerticalDock(this.label5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // PlcDebugValueConfigForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(235, 353);
            this.Controls.Add(this.panel1);
            this.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Name = "PlcDebugValueConfigForm";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.PlcDebugValueConfigForm_FormClosing);
            this.Load += new System.EventHandler(this.PlcDebugValueConfigForm_Load);
            this.panel1.ResumeLayout(false);
            this.pnlDelay.ResumeLayout(false);
            this.pnlDelay.PerformLayout();
            this.pnlSyncKey.ResumeLayout(false);
            this.pnlSyncKey.PerformLayout();
            this.pnlCycleMsec.ResumeLayout(false);
            this.pnlCycleMsec.PerformLayout();
            this.pnlColIndex.ResumeLayout(false);
            this.pnlColIndex.PerformLayout();
            this.pnlFilePath.ResumeLayout(false);
            this.pnlFilePath.PerformLayout();
            this.pnlRatio.ResumeLayout(false);
            this.pnlRatio.PerformLayout();
            this.pnlAmpValue.ResumeLayout(false);
            this.pnlAmpValue.PerformLayout();
            this.pnlNoiseValue.ResumeLayout(false);
            this.pnlNoiseValue.PerformLayout();
            this.pnlBaseValue.ResumeLayout(false);
            this.pnlBaseValue.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.pnlPattern.ResumeLayout(false);
            this.pnlPattern.PerformLayout();
            this.ResumeLayout(false);
        }
        #endregion
        private System.Windows.Forms.Panel panel1;
        Ralvero.Common.UI.Editor editor;
        private Ralvero.Common.UI.LinerPanel pnlNoiseValue;
        private Ralvero.Common.UI.NumericBox numNoiseValue;
        private System.Windows.Forms.Label label3;
        private Ralvero.Common.UI.LinerPanel pnlCycleMsec;
        private Ralvero.Common.UI.NumericBox numCycleMsec;
        private System.Windows.Forms.Label label7;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.ComboBox cboMode;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Button btnOk;
        private Ralvero.Common.UI.LinerPanel pnlBaseValue;
        private Ralvero.Common.UI.NumericBox numBaseValue;
        private System.Windows.Forms.Label label9;
        private Ralvero.Common.UI.LinerPanel pnlAmpValue;
        private Ralvero.Common.UI.NumericBox numAmpValue;
        private System.Windows.Forms.Label label10;
        private Ralvero.Common.UI.LinerPanel pnlRatio;
        private Ralvero.Common.UI.NumericBox numRatio;
        private System.Windows.Forms.Label label11;
        private Ralvero.Common.UI.LinerPanel pnlFilePath;
        private System.Windows.Forms.TextBox txtFilePath;
        private System.Windows.Forms.Label label12;
        private Ralvero.Common.UI.LinerPanel pnlColIndex;
        private Ralvero.Common.UI.NumericBox numColIndex;
        private System.Windows.Forms.Label label13;
        private Ralvero.Common.UI.LinerPanel pnlDelay;
        private Ralvero.Common.UI.NumericBox numDelay;
        private System.Windows.Forms.Label label4;
        private Ralvero.Common.UI.LinerPanel pnlSyncKey;
        private System.Windows.Forms.TextBox txtSyncKey;
        private System.Windows.Forms.Label label2;
        private Ralvero.Common.UI.LinerPanel pnlPattern;
        private System.Windows.Forms.TextBox txtPattern;
        private System.Windows.Forms.Label label5;
    }
}
