namespace Ralvero.Common.Device
{
    partial class DioDebugInConfigForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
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
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.cboMode = new System.Windows.Forms.ComboBox();
            this.label1 = new System.Windows.Forms.Label();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnOk = new System.Windows.Forms.Button();
            this.pnlDelay = new Ralvero.Common.UI.LinerPanel();
            this.numDelay = new Ralvero.Common.UI.NumericBox();
            this.label4 = new System.Windows.Forms.Label();
            this.pnlSyncNo = new Ralvero.Common.UI.LinerPanel();
            this.numSyncNo = new Ralvero.Common.UI.NumericBox();
            this.label3 = new System.Windows.Forms.Label();
            this.pnlInterval = new Ralvero.Common.UI.LinerPanel();
            this.numInterval = new Ralvero.Common.UI.NumericBox();
            this.label2 = new System.Windows.Forms.Label();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.linerPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.pnlDelay.SuspendLayout();
            this.pnlSyncNo.SuspendLayout();
            this.pnlInterval.SuspendLayout();
            this.SuspendLayout();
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
            this.linerPanel1.TabIndex = 0;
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
            // panel1
            // 
            this.panel1.Controls.Add(this.btnOk);
            this.panel1.Controls.Add(this.pnlDelay);
            this.panel1.Controls.Add(this.pnlSyncNo);
            this.panel1.Controls.Add(this.pnlInterval);
            this.panel1.Controls.Add(this.linerPanel1);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Padding = new System.Windows.Forms.Padding(3);
            this.panel1.Size = new System.Drawing.Size(235, 152);
            this.panel1.TabIndex = 1;
            // 
            // btnOk
            // 
            this.btnOk.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.btnOk.Location = new System.Drawing.Point(3, 116);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(229, 33);
            this.btnOk.TabIndex = 2;
            this.btnOk.Text = "OK";
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // pnlDelay
            // 
            this.pnlDelay.Controls.Add(this.numDelay);
            this.pnlDelay.Controls.Add(this.label4);
            this.pnlDelay.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlDelay.Location = new System.Drawing.Point(3, 81);
            this.pnlDelay.Name = "pnlDelay";
            this.pnlDelay.Padding = new System.Windows.Forms.Padding(1);
            this.pnlDelay.Size = new System.Drawing.Size(229, 26);
            this.pnlDelay.TabIndex = 3;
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
            this.numDelay.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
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
            // pnlSyncNo
            // 
            this.pnlSyncNo.Controls.Add(this.numSyncNo);
            this.pnlSyncNo.Controls.Add(this.label3);
            this.pnlSyncNo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlSyncNo.Location = new System.Drawing.Point(3, 55);
            this.pnlSyncNo.Name = "pnlSyncNo";
            this.pnlSyncNo.Padding = new System.Windows.Forms.Padding(1);
            this.pnlSyncNo.Size = new System.Drawing.Size(229, 26);
            this.pnlSyncNo.TabIndex = 2;
            // 
            // numSyncNo
            // 
            this.numSyncNo.CanInputText = false;
            this.pnlSyncNo.SetHorizontalDock(this.numSyncNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numSyncNo.Location = new System.Drawing.Point(101, 4);
            this.numSyncNo.Name = "numSyncNo";
            this.numSyncNo.RangeLabel = null;
            this.numSyncNo.Size = new System.Drawing.Size(121, 19);
            this.numSyncNo.TabIndex = 1;
            this.numSyncNo.Text = "0";
            this.numSyncNo.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlSyncNo.SetVerticalDock(this.numSyncNo, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numSyncNo.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label3
            // 
            this.pnlSyncNo.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(1, 1);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(100, 24);
            this.label3.TabIndex = 0;
            this.label3.Text = "Sync No";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlSyncNo.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlInterval
            // 
            this.pnlInterval.Controls.Add(this.numInterval);
            this.pnlInterval.Controls.Add(this.label2);
            this.pnlInterval.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlInterval.Location = new System.Drawing.Point(3, 29);
            this.pnlInterval.Name = "pnlInterval";
            this.pnlInterval.Padding = new System.Windows.Forms.Padding(1);
            this.pnlInterval.Size = new System.Drawing.Size(229, 26);
            this.pnlInterval.TabIndex = 1;
            // 
            // numInterval
            // 
            this.numInterval.CanInputText = false;
            this.pnlInterval.SetHorizontalDock(this.numInterval, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numInterval.Location = new System.Drawing.Point(101, 4);
            this.numInterval.Name = "numInterval";
            this.numInterval.RangeLabel = null;
            this.numInterval.Size = new System.Drawing.Size(121, 19);
            this.numInterval.TabIndex = 1;
            this.numInterval.Text = "0";
            this.numInterval.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlInterval.SetVerticalDock(this.numInterval, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numInterval.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label2
            // 
            this.pnlInterval.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(1, 1);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(100, 24);
            this.label2.TabIndex = 0;
            this.label2.Text = "Interval[sec]";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlInterval.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // DioDebugInConfigForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(235, 152);
            this.Controls.Add(this.panel1);
            this.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Name = "DioDebugInConfigForm";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.DioDebugInConfigForm_FormClosing);
            this.Load += new System.EventHandler(this.DioDebugInConfigForm_Load);
            this.linerPanel1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.pnlDelay.ResumeLayout(false);
            this.pnlDelay.PerformLayout();
            this.pnlSyncNo.ResumeLayout(false);
            this.pnlSyncNo.PerformLayout();
            this.pnlInterval.ResumeLayout(false);
            this.pnlInterval.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.ComboBox cboMode;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.Editor editor;
        private Ralvero.Common.UI.LinerPanel pnlInterval;
        private Ralvero.Common.UI.NumericBox numInterval;
        private System.Windows.Forms.Label label2;
        private Ralvero.Common.UI.LinerPanel pnlDelay;
        private Ralvero.Common.UI.NumericBox numDelay;
        private System.Windows.Forms.Label label4;
        private Ralvero.Common.UI.LinerPanel pnlSyncNo;
        private Ralvero.Common.UI.NumericBox numSyncNo;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Button btnOk;
    }
}
