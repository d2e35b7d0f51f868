using UI = global::Ralvero.Common.UI;
using KMLib = global::EvlaTix.KMLib;

namespace EvlaTix.ToolLifeMonitor.Forms
{
    partial class ChartViewCtrl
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
        /// デザイナー サポートに必要なメソッドです。
        /// このメソッドの内容をコード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ChartViewCtrl));
            this.panel1 = new System.Windows.Forms.Panel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.kmButton1 = new EvlaTix.KMLib.Controls.KmButton();
            this.label5 = new System.Windows.Forms.Label();
            this.numChartMax = new Ralvero.Common.UI.NumericBox();
            this.label4 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.numChartMin = new Ralvero.Common.UI.NumericBox();
            this.panel3 = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.pnlGraphs = new System.Windows.Forms.Panel();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.panel1.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.linerPanel1);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(955, 40);
            this.panel1.TabIndex = 0;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.kmButton1);
            this.linerPanel1.Controls.Add(this.label5);
            this.linerPanel1.Controls.Add(this.numChartMax);
            this.linerPanel1.Controls.Add(this.label4);
            this.linerPanel1.Controls.Add(this.label3);
            this.linerPanel1.Controls.Add(this.numChartMin);
            this.linerPanel1.Controls.Add(this.panel3);
            this.linerPanel1.Controls.Add(this.label1);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Left;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(555, 40);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // kmButton1
            // 
            this.kmButton1.AutoSize = true;
            this.kmButton1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.kmButton1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("kmButton1.BackgroundImage")));
            this.kmButton1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.kmButton1.BackgroundSize = 0;
            this.kmButton1.DisabledImage = null;
            this.kmButton1.EnabledImage = null;
            this.kmButton1.FillColor = System.Drawing.Color.Transparent;
            this.kmButton1.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.kmButton1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.kmButton1.Location = new System.Drawing.Point(339, 5);
            this.kmButton1.MinimumSize = new System.Drawing.Size(0, 30);
            this.kmButton1.Name = "kmButton1";
            this.kmButton1.Size = new System.Drawing.Size(51, 30);
            this.kmButton1.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.kmButton1.TabIndex = 9;
            this.kmButton1.Text = "||更新||";
            this.kmButton1.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.kmButton1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.kmButton1.Click += new System.EventHandler(this.btnRefresh_Click);
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.label5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label5.Location = new System.Drawing.Point(286, 14);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(53, 12);
            this.label5.TabIndex = 7;
            this.label5.Text = "||時間後||";
            this.linerPanel1.SetVerticalDock(this.label5, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // numChartMax
            // 
            this.linerPanel1.SetHorizontalDock(this.numChartMax, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numChartMax.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numChartMax.Location = new System.Drawing.Point(239, 11);
            this.numChartMax.Name = "numChartMax";
            this.numChartMax.Size = new System.Drawing.Size(47, 19);
            this.numChartMax.TabIndex = 6;
            this.numChartMax.Text = "0";
            this.numChartMax.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel1.SetVerticalDock(this.numChartMax, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.numChartMax.Validated += new System.EventHandler(this.ctrl_change);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(210, 14);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(29, 12);
            this.label4.TabIndex = 5;
            this.label4.Text = "||～||";
            this.linerPanel1.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(157, 14);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(53, 12);
            this.label3.TabIndex = 4;
            this.label3.Text = "||時間前||";
            this.linerPanel1.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // numChartMin
            // 
            this.linerPanel1.SetHorizontalDock(this.numChartMin, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numChartMin.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numChartMin.Location = new System.Drawing.Point(110, 11);
            this.numChartMin.Name = "numChartMin";
            this.numChartMin.Size = new System.Drawing.Size(47, 19);
            this.numChartMin.TabIndex = 3;
            this.numChartMin.Text = "0";
            this.numChartMin.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel1.SetVerticalDock(this.numChartMin, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.numChartMin.Validated += new System.EventHandler(this.ctrl_change);
            // 
            // panel3
            // 
            this.linerPanel1.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel3.Location = new System.Drawing.Point(100, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(10, 40);
            this.panel3.TabIndex = 1;
            this.linerPanel1.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 14);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(100, 12);
            this.label1.TabIndex = 0;
            this.label1.Text = "||チャート表示範囲||";
            this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // pnlGraphs
            // 
            this.pnlGraphs.AutoScroll = true;
            this.pnlGraphs.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlGraphs.Location = new System.Drawing.Point(0, 40);
            this.pnlGraphs.Name = "pnlGraphs";
            this.pnlGraphs.Size = new System.Drawing.Size(955, 662);
            this.pnlGraphs.TabIndex = 1;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            // 
            // ChartViewCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.pnlGraphs);
            this.Controls.Add(this.panel1);
            this.Name = "ChartViewCtrl";
            this.Size = new System.Drawing.Size(955, 702);
            this.panel1.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel pnlGraphs;
        private System.Windows.Forms.Label label5;
        private UI.NumericBox numChartMax;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label label3;
        private UI.NumericBox numChartMin;
        private System.Windows.Forms.Panel panel3;
        private Ralvero.Common.UI.Editor editor;
        private KMLib.Controls.KmButton kmButton1;
    }
}
