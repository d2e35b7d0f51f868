using System;
namespace EvlaTix.HighSpeedSamplingPlugin.Edit.PathSelectPage
{
    public partial class DetMeasPrgInfoCtrl : Ralvero.Common.UI.ConfigCtlBase
    {

        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components;
        #region プロパティ

        public bool PreBlockEnabled { get; set; } = false;

        public GalleVio.SqlServerModel.DetailMeasPrgInfo PrgInfo { get; set; } = new GalleVio.SqlServerModel.DetailMeasPrgInfo();

        public int BlockMax { get; set; } = 1;
        #endregion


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

        #region コンポーネント デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.panel1 = new System.Windows.Forms.Panel();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.pnlConfig = new System.Windows.Forms.Panel();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.numEndBlock = new Ralvero.Common.UI.NumericBox();
            this.label4 = new System.Windows.Forms.Label();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.numStartBlock = new Ralvero.Common.UI.NumericBox();
            this.label3 = new System.Windows.Forms.Label();
            this.lpPreMeasBlock = new Ralvero.Common.UI.LinerPanel();
            this.numPreBlock = new Ralvero.Common.UI.NumericBox();
            this.label1 = new System.Windows.Forms.Label();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.bolEnabled = new Ralvero.Common.UI.BoolBox();
            this.label2 = new System.Windows.Forms.Label();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.lblPrgInfo = new System.Windows.Forms.Label();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.panel1.SuspendLayout();
            this.pnlConfig.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.lpPreMeasBlock.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.AutoSize = true;
            this.panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel1.Controls.Add(this.panelEx1);
            this.panel1.Controls.Add(this.pnlConfig);
            this.panel1.Controls.Add(this.linerPanel2);
            this.panel1.Controls.Add(this.linerPanel1);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(3, 5);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(264, 160);
            this.panel1.TabIndex = 0;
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
            this.panelEx1.Location = new System.Drawing.Point(0, 150);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = true;
            this.panelEx1.ShowVSeparator = false;
            this.panelEx1.Size = new System.Drawing.Size(264, 10);
            this.panelEx1.TabIndex = 1;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            // 
            // pnlConfig
            // 
            this.pnlConfig.AutoSize = true;
            this.pnlConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlConfig.Controls.Add(this.linerPanel4);
            this.pnlConfig.Controls.Add(this.linerPanel3);
            this.pnlConfig.Controls.Add(this.lpPreMeasBlock);
            this.pnlConfig.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlConfig.Location = new System.Drawing.Point(0, 60);
            this.pnlConfig.Name = "pnlConfig";
            this.pnlConfig.Size = new System.Drawing.Size(264, 90);
            this.pnlConfig.TabIndex = 1;
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.numEndBlock);
            this.linerPanel4.Controls.Add(this.label4);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // 
            // 
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 60);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(264, 30);
            this.linerPanel4.TabIndex = 4;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // numEndBlock
            // 
            this.linerPanel4.SetHorizontalDock(this.numEndBlock, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.numEndBlock.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numEndBlock.Location = new System.Drawing.Point(104, 6);
            this.numEndBlock.Name = "numEndBlock";
            this.numEndBlock.Size = new System.Drawing.Size(100, 19);
            this.numEndBlock.TabIndex = 1;
            this.numEndBlock.Text = "0";
            this.numEndBlock.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel4.SetVerticalDock(this.numEndBlock, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.numEndBlock.Validated += new System.EventHandler(this.ctrl_change);
            // 
            // label4
            // 
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label4.Location = new System.Drawing.Point(0, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(104, 30);
            this.label4.TabIndex = 0;
            this.label4.Text = "||測定終了ブロック||";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.numStartBlock);
            this.linerPanel3.Controls.Add(this.label3);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // 
            // 
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 30);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(264, 30);
            this.linerPanel3.TabIndex = 3;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // numStartBlock
            // 
            this.linerPanel3.SetHorizontalDock(this.numStartBlock, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.numStartBlock.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numStartBlock.Location = new System.Drawing.Point(104, 6);
            this.numStartBlock.Name = "numStartBlock";
            this.numStartBlock.Size = new System.Drawing.Size(100, 19);
            this.numStartBlock.TabIndex = 1;
            this.numStartBlock.Text = "0";
            this.numStartBlock.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel3.SetVerticalDock(this.numStartBlock, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.numStartBlock.Validated += new System.EventHandler(this.ctrl_change);
            // 
            // label3
            // 
            this.label3.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label3.Location = new System.Drawing.Point(0, 0);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(104, 30);
            this.label3.TabIndex = 0;
            this.label3.Text = "||測定開始ブロック||";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lpPreMeasBlock
            // 
            this.lpPreMeasBlock.Controls.Add(this.numPreBlock);
            this.lpPreMeasBlock.Controls.Add(this.label1);
            this.lpPreMeasBlock.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // 
            // 
            this.lpPreMeasBlock.Header.FontSize = 0F;
            this.lpPreMeasBlock.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpPreMeasBlock.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpPreMeasBlock.Header.Text = "";
            this.lpPreMeasBlock.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpPreMeasBlock.Header.Visible = false;
            this.lpPreMeasBlock.Header.Width = 150;
            this.lpPreMeasBlock.Location = new System.Drawing.Point(0, 0);
            this.lpPreMeasBlock.Name = "lpPreMeasBlock";
            this.lpPreMeasBlock.Size = new System.Drawing.Size(264, 30);
            this.lpPreMeasBlock.TabIndex = 1;
            this.lpPreMeasBlock.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpPreMeasBlock.UnderlineVisible = false;
            // 
            // numPreBlock
            // 
            this.lpPreMeasBlock.SetHorizontalDock(this.numPreBlock, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.numPreBlock.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numPreBlock.Location = new System.Drawing.Point(104, 6);
            this.numPreBlock.Name = "numPreBlock";
            this.numPreBlock.Size = new System.Drawing.Size(100, 19);
            this.numPreBlock.TabIndex = 1;
            this.numPreBlock.Text = "0";
            this.numPreBlock.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.lpPreMeasBlock.SetVerticalDock(this.numPreBlock, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.numPreBlock.Validated += new System.EventHandler(this.ctrl_change);
            // 
            // label1
            // 
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpPreMeasBlock.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(104, 30);
            this.label1.TabIndex = 0;
            this.label1.Text = "||測定準備ブロック||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpPreMeasBlock.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.bolEnabled);
            this.linerPanel2.Controls.Add(this.label2);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // 
            // 
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 30);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(264, 30);
            this.linerPanel2.TabIndex = 2;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // bolEnabled
            // 
            this.bolEnabled.FalseText = "||無効||";
            this.linerPanel2.SetHorizontalDock(this.bolEnabled, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.bolEnabled.IsVertical = false;
            this.bolEnabled.Location = new System.Drawing.Point(104, 0);
            this.bolEnabled.Name = "bolEnabled";
            this.bolEnabled.ReversArrange = false;
            this.bolEnabled.Size = new System.Drawing.Size(160, 30);
            this.bolEnabled.Style = Ralvero.Common.UI.BoolBoxStyle.CheckBox;
            this.bolEnabled.TabIndex = 1;
            this.bolEnabled.TrueText = "||有効||";
            this.bolEnabled.Value = true;
            this.linerPanel2.SetVerticalDock(this.bolEnabled, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.bolEnabled.ValueChanged += new System.EventHandler(this.ctrl_change);
            // 
            // label2
            // 
            this.linerPanel2.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label2.Location = new System.Drawing.Point(0, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(104, 30);
            this.label2.TabIndex = 0;
            this.label2.Text = "||測定||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.lblPrgInfo);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // 
            // 
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(264, 30);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // lblPrgInfo
            // 
            this.lblPrgInfo.AutoSize = true;
            this.lblPrgInfo.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.lblPrgInfo, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.lblPrgInfo.Location = new System.Drawing.Point(0, 6);
            this.lblPrgInfo.Name = "lblPrgInfo";
            this.lblPrgInfo.Size = new System.Drawing.Size(39, 19);
            this.lblPrgInfo.TabIndex = 0;
            this.lblPrgInfo.Text = "***";
            this.linerPanel1.SetVerticalDock(this.lblPrgInfo, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // DetMeasPrgInfoCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.panel1);
            this.Name = "DetMeasPrgInfoCtrl";
            this.Padding = new System.Windows.Forms.Padding(3, 5, 3, 0);
            this.Size = new System.Drawing.Size(270, 181);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.pnlConfig.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.lpPreMeasBlock.ResumeLayout(false);
            this.lpPreMeasBlock.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Label lblPrgInfo;
        private Ralvero.Common.UI.LinerPanel lpPreMeasBlock;
        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Label label2;
        private Ralvero.Common.UI.BoolBox bolEnabled;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private Ralvero.Common.UI.NumericBox numEndBlock;
        private System.Windows.Forms.Label label4;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private Ralvero.Common.UI.NumericBox numStartBlock;
        private System.Windows.Forms.Label label3;
        private Ralvero.Common.UI.NumericBox numPreBlock;
        private Ralvero.Common.UI.Editor editor;
        private Ralvero.Common.UI.PanelEx panelEx1;
        private System.Windows.Forms.Panel pnlConfig;
    }
}
