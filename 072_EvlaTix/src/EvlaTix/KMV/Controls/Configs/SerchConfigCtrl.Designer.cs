namespace EvlaTix.KMV.Controls.Configs
{
    partial class SerchConfigCtrl
    {
        /// <summary> 
        /// 必要なデザイナ変数です。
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

        #region コンポーネント デザイナで生成されたコード

        /// <summary> 
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を 
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.numMaxDisplayRowNum = new Ralvero.Common.UI.NumericBox();
            this.lblSpace2 = new System.Windows.Forms.Label();
            this.lblMaxDisplayRowNum = new System.Windows.Forms.Label();
            this.panelEx1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // panelEx1
            // 
            this.panelEx1.AutoScroll = true;
            this.panelEx1.AutoScrollControlIntoView = true;
            this.panelEx1.BackColor = System.Drawing.Color.Transparent;
            this.panelEx1.BorderColor = System.Drawing.Color.Black;
            this.panelEx1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx1.BorderWidth = 0;
            this.panelEx1.Controls.Add(this.linerPanel2);
            this.panelEx1.Curvature = 0;
            this.panelEx1.Cutting = 0;
            this.panelEx1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelEx1.FillColor = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx1.Location = new System.Drawing.Point(0, 0);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = false;
            this.panelEx1.ShowVSeparator = false;
            this.panelEx1.Size = new System.Drawing.Size(850, 620);
            this.panelEx1.TabIndex = 0;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.numMaxDisplayRowNum);
            this.linerPanel2.Controls.Add(this.lblSpace2);
            this.linerPanel2.Controls.Add(this.lblMaxDisplayRowNum);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Location = new System.Drawing.Point(0, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new System.Windows.Forms.Padding(1);
            this.linerPanel2.Size = new System.Drawing.Size(850, 40);
            this.linerPanel2.TabIndex = 3;
            // 
            // numMaxDisplayRowNum
            // 
            this.numMaxDisplayRowNum.CanInputText = false;
            this.linerPanel2.SetHorizontalDock(this.numMaxDisplayRowNum, Ralvero.Common.UI.LinerPanelHorizontalDock.LeftContentsRight);
            this.numMaxDisplayRowNum.Location = new System.Drawing.Point(287, 11);
            this.numMaxDisplayRowNum.Margin = new System.Windows.Forms.Padding(4);
            this.numMaxDisplayRowNum.Name = "txtMaxDisplayRowNum";
            this.numMaxDisplayRowNum.RangeLabel = null;
            this.numMaxDisplayRowNum.Size = new System.Drawing.Size(146, 19);
            this.numMaxDisplayRowNum.TabIndex = 39;
            this.numMaxDisplayRowNum.Text = "0";
            this.numMaxDisplayRowNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.numMaxDisplayRowNum.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel2.SetVerticalDock(this.numMaxDisplayRowNum, Ralvero.Common.UI.LinerPanelVerticalDock.CenterContents);
            this.numMaxDisplayRowNum.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // lblSpace2
            // 
            this.linerPanel2.SetHorizontalDock(this.lblSpace2, Ralvero.Common.UI.LinerPanelHorizontalDock.LeftContentsRight);
            this.lblSpace2.Location = new System.Drawing.Point(275, 1);
            this.lblSpace2.Name = "label1";
            this.lblSpace2.Size = new System.Drawing.Size(12, 38);
            this.lblSpace2.TabIndex = 32;
            this.lblSpace2.Text = "　";
            this.lblSpace2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel2.SetVerticalDock(this.lblSpace2, Ralvero.Common.UI.LinerPanelVerticalDock.ContentsFill);
            // 
            // lblMaxDisplayRowNum
            // 
            this.linerPanel2.SetHorizontalDock(this.lblMaxDisplayRowNum, Ralvero.Common.UI.LinerPanelHorizontalDock.LeftContentsRight);
            this.lblMaxDisplayRowNum.Location = new System.Drawing.Point(1, 1);
            this.lblMaxDisplayRowNum.Name = "label2";
            this.lblMaxDisplayRowNum.Size = new System.Drawing.Size(274, 38);
            this.lblMaxDisplayRowNum.TabIndex = 0;
            this.lblMaxDisplayRowNum.Text = "||最大表示行数||";
            this.lblMaxDisplayRowNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel2.SetVerticalDock(this.lblMaxDisplayRowNum, Ralvero.Common.UI.LinerPanelVerticalDock.ContentsFill);
            // 
            // CuttingConfigSerchConfigCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.panelEx1);
            this.Name = "CuttingConfigSerchConfigCtrl";
            this.Size = new System.Drawing.Size(850, 620);
            this.panelEx1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion
        private Ralvero.Common.UI.PanelEx panelEx1;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Label lblSpace2;
        private System.Windows.Forms.Label lblMaxDisplayRowNum;
        private Ralvero.Common.UI.NumericBox numMaxDisplayRowNum;
    }
}
