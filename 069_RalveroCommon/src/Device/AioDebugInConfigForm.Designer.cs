namespace Ralvero.Common.Device
{
    partial class AioDebugInConfigForm
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.panel1 = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.numMaxValue = new Ralvero.Common.UI.NumericBox();
            this.label5 = new System.Windows.Forms.Label();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.numMinValue = new Ralvero.Common.UI.NumericBox();
            this.label4 = new System.Windows.Forms.Label();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.cboCycleEndValueMode = new System.Windows.Forms.ComboBox();
            this.label8 = new System.Windows.Forms.Label();
            this.btnOk = new System.Windows.Forms.Button();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.numCycleMsec = new Ralvero.Common.UI.NumericBox();
            this.label7 = new System.Windows.Forms.Label();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.numCycleCount = new Ralvero.Common.UI.NumericBox();
            this.label6 = new System.Windows.Forms.Label();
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
            this.pnlOffValue = new Ralvero.Common.UI.LinerPanel();
            this.numOffValue = new Ralvero.Common.UI.NumericBox();
            this.label2 = new System.Windows.Forms.Label();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.cboMode = new System.Windows.Forms.ComboBox();
            this.label1 = new System.Windows.Forms.Label();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.panel1.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel6.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.pnlColIndex.SuspendLayout();
            this.pnlFilePath.SuspendLayout();
            this.pnlRatio.SuspendLayout();
            this.pnlAmpValue.SuspendLayout();
            this.pnlNoiseValue.SuspendLayout();
            this.pnlBaseValue.SuspendLayout();
            this.pnlOffValue.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.linerPanel3);
            this.panel1.Controls.Add(this.linerPanel2);
            this.panel1.Controls.Add(this.linerPanel6);
            this.panel1.Controls.Add(this.btnOk);
            this.panel1.Controls.Add(this.linerPanel5);
            this.panel1.Controls.Add(this.linerPanel4);
            this.panel1.Controls.Add(this.pnlColIndex);
            this.panel1.Controls.Add(this.pnlFilePath);
            this.panel1.Controls.Add(this.pnlRatio);
            this.panel1.Controls.Add(this.pnlAmpValue);
            this.panel1.Controls.Add(this.pnlNoiseValue);
            this.panel1.Controls.Add(this.pnlBaseValue);
            this.panel1.Controls.Add(this.pnlOffValue);
            this.panel1.Controls.Add(this.linerPanel1);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Padding = new System.Windows.Forms.Padding(3);
            this.panel1.Size = new System.Drawing.Size(235, 385);
            this.panel1.TabIndex = 1;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.numMaxValue);
            this.linerPanel3.Controls.Add(this.label5);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Location = new System.Drawing.Point(3, 315);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Padding = new System.Windows.Forms.Padding(1);
            this.linerPanel3.Size = new System.Drawing.Size(229, 26);
            this.linerPanel3.TabIndex = 8;
            // 
            // numMaxValue
            // 
            this.numMaxValue.CanInputText = false;
            this.linerPanel3.SetHorizontalDock(this.numMaxValue, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numMaxValue.Location = new System.Drawing.Point(101, 4);
            this.numMaxValue.Name = "numMaxValue";
            this.numMaxValue.RangeLabel = null;
            this.numMaxValue.Size = new System.Drawing.Size(121, 19);
            this.numMaxValue.TabIndex = 1;
            this.numMaxValue.Text = "0";
            this.numMaxValue.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel3.SetVerticalDock(this.numMaxValue, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numMaxValue.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label5
            // 
            this.linerPanel3.SetHorizontalDock(this.label5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label5.Location = new System.Drawing.Point(1, 1);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(100, 24);
            this.label5.TabIndex = 0;
            this.label5.Text = "Max Value";
            this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.SetVerticalDock(this.label5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.numMinValue);
            this.linerPanel2.Controls.Add(this.label4);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Location = new System.Drawing.Point(3, 289);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new System.Windows.Forms.Padding(1);
            this.linerPanel2.Size = new System.Drawing.Size(229, 26);
            this.linerPanel2.TabIndex = 3;
            // 
            // numMinValue
            // 
            this.numMinValue.CanInputText = false;
            this.linerPanel2.SetHorizontalDock(this.numMinValue, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numMinValue.Location = new System.Drawing.Point(101, 4);
            this.numMinValue.Name = "numMinValue";
            this.numMinValue.RangeLabel = null;
            this.numMinValue.Size = new System.Drawing.Size(121, 19);
            this.numMinValue.TabIndex = 1;
            this.numMinValue.Text = "0";
            this.numMinValue.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel2.SetVerticalDock(this.numMinValue, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numMinValue.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label4
            // 
            this.linerPanel2.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(1, 1);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(100, 24);
            this.label4.TabIndex = 0;
            this.label4.Text = "Min Value";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.cboCycleEndValueMode);
            this.linerPanel6.Controls.Add(this.label8);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel6.Location = new System.Drawing.Point(3, 263);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Padding = new System.Windows.Forms.Padding(1);
            this.linerPanel6.Size = new System.Drawing.Size(229, 26);
            this.linerPanel6.TabIndex = 10;
            // 
            // cboCycleEndValueMode
            // 
            this.cboCycleEndValueMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboCycleEndValueMode.FormattingEnabled = true;
            this.linerPanel6.SetHorizontalDock(this.cboCycleEndValueMode, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboCycleEndValueMode.Location = new System.Drawing.Point(101, 3);
            this.cboCycleEndValueMode.Name = "cboCycleEndValueMode";
            this.cboCycleEndValueMode.Size = new System.Drawing.Size(121, 20);
            this.cboCycleEndValueMode.TabIndex = 1;
            this.linerPanel6.SetVerticalDock(this.cboCycleEndValueMode, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label8
            // 
            this.linerPanel6.SetHorizontalDock(this.label8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label8.Location = new System.Drawing.Point(1, 1);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(100, 24);
            this.label8.TabIndex = 0;
            this.label8.Text = "Cycle End Value";
            this.label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.SetVerticalDock(this.label8, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnOk
            // 
            this.btnOk.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.btnOk.Location = new System.Drawing.Point(3, 349);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(229, 33);
            this.btnOk.TabIndex = 9;
            this.btnOk.Text = "OK";
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.numCycleMsec);
            this.linerPanel5.Controls.Add(this.label7);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel5.Location = new System.Drawing.Point(3, 237);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Padding = new System.Windows.Forms.Padding(1);
            this.linerPanel5.Size = new System.Drawing.Size(229, 26);
            this.linerPanel5.TabIndex = 6;
            // 
            // numCycleMsec
            // 
            this.numCycleMsec.CanInputText = false;
            this.linerPanel5.SetHorizontalDock(this.numCycleMsec, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numCycleMsec.Location = new System.Drawing.Point(101, 4);
            this.numCycleMsec.Name = "numCycleMsec";
            this.numCycleMsec.RangeLabel = null;
            this.numCycleMsec.Size = new System.Drawing.Size(121, 19);
            this.numCycleMsec.TabIndex = 1;
            this.numCycleMsec.Text = "0";
            this.numCycleMsec.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel5.SetVerticalDock(this.numCycleMsec, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numCycleMsec.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label7
            // 
            this.linerPanel5.SetHorizontalDock(this.label7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label7.Location = new System.Drawing.Point(1, 1);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(100, 24);
            this.label7.TabIndex = 0;
            this.label7.Text = "Cycle Time[msec]";
            this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.SetVerticalDock(this.label7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.numCycleCount);
            this.linerPanel4.Controls.Add(this.label6);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Location = new System.Drawing.Point(3, 211);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Padding = new System.Windows.Forms.Padding(1);
            this.linerPanel4.Size = new System.Drawing.Size(229, 26);
            this.linerPanel4.TabIndex = 5;
            // 
            // numCycleCount
            // 
            this.numCycleCount.CanInputText = true;
            this.linerPanel4.SetHorizontalDock(this.numCycleCount, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numCycleCount.Location = new System.Drawing.Point(101, 4);
            this.numCycleCount.Name = "numCycleCount";
            this.numCycleCount.RangeLabel = null;
            this.numCycleCount.Size = new System.Drawing.Size(121, 19);
            this.numCycleCount.TabIndex = 1;
            this.numCycleCount.Text = "0";
            this.numCycleCount.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel4.SetVerticalDock(this.numCycleCount, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numCycleCount.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label6
            // 
            this.linerPanel4.SetHorizontalDock(this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label6.Location = new System.Drawing.Point(1, 1);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(100, 24);
            this.label6.TabIndex = 0;
            this.label6.Text = "Cycle Count";
            this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlColIndex
            // 
            this.pnlColIndex.Controls.Add(this.numColIndex);
            this.pnlColIndex.Controls.Add(this.label13);
            this.pnlColIndex.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlColIndex.Location = new System.Drawing.Point(3, 185);
            this.pnlColIndex.Name = "pnlColIndex";
            this.pnlColIndex.Padding = new System.Windows.Forms.Padding(1);
            this.pnlColIndex.Size = new System.Drawing.Size(229, 26);
            this.pnlColIndex.TabIndex = 15;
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
            this.numColIndex.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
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
            this.pnlFilePath.Location = new System.Drawing.Point(3, 159);
            this.pnlFilePath.Name = "pnlFilePath";
            this.pnlFilePath.Padding = new System.Windows.Forms.Padding(1);
            this.pnlFilePath.Size = new System.Drawing.Size(229, 26);
            this.pnlFilePath.TabIndex = 14;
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
            this.pnlRatio.Location = new System.Drawing.Point(3, 133);
            this.pnlRatio.Name = "pnlRatio";
            this.pnlRatio.Padding = new System.Windows.Forms.Padding(1);
            this.pnlRatio.Size = new System.Drawing.Size(229, 26);
            this.pnlRatio.TabIndex = 13;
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
            this.numRatio.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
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
            this.pnlAmpValue.Location = new System.Drawing.Point(3, 107);
            this.pnlAmpValue.Name = "pnlAmpValue";
            this.pnlAmpValue.Padding = new System.Windows.Forms.Padding(1);
            this.pnlAmpValue.Size = new System.Drawing.Size(229, 26);
            this.pnlAmpValue.TabIndex = 12;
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
            this.numAmpValue.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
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
            this.pnlNoiseValue.Location = new System.Drawing.Point(3, 81);
            this.pnlNoiseValue.Name = "pnlNoiseValue";
            this.pnlNoiseValue.Padding = new System.Windows.Forms.Padding(1);
            this.pnlNoiseValue.Size = new System.Drawing.Size(229, 26);
            this.pnlNoiseValue.TabIndex = 2;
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
            this.numNoiseValue.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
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
            this.pnlBaseValue.Location = new System.Drawing.Point(3, 55);
            this.pnlBaseValue.Name = "pnlBaseValue";
            this.pnlBaseValue.Padding = new System.Windows.Forms.Padding(1);
            this.pnlBaseValue.Size = new System.Drawing.Size(229, 26);
            this.pnlBaseValue.TabIndex = 11;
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
            this.numBaseValue.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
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
            // pnlOffValue
            // 
            this.pnlOffValue.Controls.Add(this.numOffValue);
            this.pnlOffValue.Controls.Add(this.label2);
            this.pnlOffValue.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlOffValue.Location = new System.Drawing.Point(3, 29);
            this.pnlOffValue.Name = "pnlOffValue";
            this.pnlOffValue.Padding = new System.Windows.Forms.Padding(1);
            this.pnlOffValue.Size = new System.Drawing.Size(229, 26);
            this.pnlOffValue.TabIndex = 1;
            // 
            // numOffValue
            // 
            this.numOffValue.CanInputText = false;
            this.pnlOffValue.SetHorizontalDock(this.numOffValue, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numOffValue.Location = new System.Drawing.Point(101, 4);
            this.numOffValue.Name = "numOffValue";
            this.numOffValue.RangeLabel = null;
            this.numOffValue.Size = new System.Drawing.Size(121, 19);
            this.numOffValue.TabIndex = 1;
            this.numOffValue.Text = "0";
            this.numOffValue.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlOffValue.SetVerticalDock(this.numOffValue, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numOffValue.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label2
            // 
            this.pnlOffValue.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(1, 1);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(100, 24);
            this.label2.TabIndex = 0;
            this.label2.Text = "Off Value";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlOffValue.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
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
            // AioDebugInConfigForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(235, 385);
            this.Controls.Add(this.panel1);
            this.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Name = "AioDebugInConfigForm";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.AioDebugInConfigForm_FormClosing);
            this.Load += new System.EventHandler(this.AioDebugInConfigForm_Load);
            this.panel1.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.linerPanel6.ResumeLayout(false);
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel5.PerformLayout();
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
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
            this.pnlOffValue.ResumeLayout(false);
            this.pnlOffValue.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.Editor editor;
        private Ralvero.Common.UI.LinerPanel pnlOffValue;
        private Ralvero.Common.UI.NumericBox numOffValue;
        private System.Windows.Forms.Label label2;
        private Ralvero.Common.UI.LinerPanel pnlNoiseValue;
        private Ralvero.Common.UI.NumericBox numNoiseValue;
        private System.Windows.Forms.Label label3;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private Ralvero.Common.UI.NumericBox numMinValue;
        private System.Windows.Forms.Label label4;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private Ralvero.Common.UI.NumericBox numCycleMsec;
        private System.Windows.Forms.Label label7;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private Ralvero.Common.UI.NumericBox numCycleCount;
        private System.Windows.Forms.Label label6;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.ComboBox cboMode;
        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private Ralvero.Common.UI.NumericBox numMaxValue;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Button btnOk;
        private Ralvero.Common.UI.LinerPanel linerPanel6;
        private System.Windows.Forms.ComboBox cboCycleEndValueMode;
        private System.Windows.Forms.Label label8;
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
    }
}
