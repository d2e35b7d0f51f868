namespace EvlaTix.ToolConsultingPlugin.Guis
{
    partial class HistoryForm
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(HistoryForm));
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlItems = new System.Windows.Forms.Panel();
            this.pnlScroll = new Ralvero.Common.UI.PanelEx();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlScroll.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.btnCancel);
            this.pnlMenu.Location = new System.Drawing.Point(0, 721);
            this.pnlMenu.Size = new System.Drawing.Size(1084, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlScroll);
            this.pnlMain.Size = new System.Drawing.Size(1084, 713);
            // 
            // btnCancel
            // 
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCancel.Image = EvlaTix.ToolConsultingPlugin.Properties.Resources.Cancel20;
            this.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnCancel.Location = new System.Drawing.Point(922, 2);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(160, 36);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Gradation;
            this.btnCancel.TabIndex = 8;
            this.btnCancel.Text = "||閉じる||";
            this.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // pnlItems
            // 
            this.pnlItems.AutoSize = true;
            this.pnlItems.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlItems.Location = new System.Drawing.Point(0, 0);
            this.pnlItems.Name = "pnlItems";
            this.pnlItems.Padding = new System.Windows.Forms.Padding(10);
            this.pnlItems.Size = new System.Drawing.Size(20, 20);
            this.pnlItems.TabIndex = 0;
            // 
            // pnlScroll
            // 
            this.pnlScroll.AutoScroll = true;
            this.pnlScroll.AutoScrollControlIntoView = false;
            this.pnlScroll.BackColor = System.Drawing.Color.Transparent;
            this.pnlScroll.BorderColor = System.Drawing.Color.Black;
            this.pnlScroll.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlScroll.BorderWidth = 0;
            this.pnlScroll.Controls.Add(this.pnlItems);
            this.pnlScroll.Curvature = 0;
            this.pnlScroll.Cutting = 0;
            this.pnlScroll.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlScroll.FillColor = System.Drawing.Color.Transparent;
            this.pnlScroll.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlScroll.FillColor2Position = 0.5F;
            this.pnlScroll.FillColor3 = System.Drawing.Color.Empty;
            this.pnlScroll.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlScroll.Location = new System.Drawing.Point(0, 0);
            this.pnlScroll.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlScroll.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlScroll.MouseWheelEnabled = true;
            this.pnlScroll.Name = "pnlScroll";
            this.pnlScroll.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlScroll.SeparatorWidth = 1;
            this.pnlScroll.ShowHSeparator = false;
            this.pnlScroll.ShowVSeparator = false;
            this.pnlScroll.Size = new System.Drawing.Size(1084, 713);
            this.pnlScroll.TabIndex = 1;
            this.pnlScroll.UseCurvatureLeftBottom = true;
            this.pnlScroll.UseCurvatureLeftTop = true;
            this.pnlScroll.UseCurvatureRightBottom = true;
            this.pnlScroll.UseCurvatureRightTop = true;
            this.pnlScroll.UseCuttingLeftBottom = true;
            this.pnlScroll.UseCuttingLeftTop = true;
            this.pnlScroll.UseCuttingRightBottom = true;
            this.pnlScroll.UseCuttingRightTop = true;
            // 
            // HistoryForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1084, 761);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable;
            this.Name = "HistoryForm";
            this.Text = "||以前の提案||";
            this.Load += new System.EventHandler(this.HistoryForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.pnlScroll.ResumeLayout(false);
            this.pnlScroll.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion
        private KMLib.Controls.KmButton btnCancel;
        private System.Windows.Forms.Panel pnlItems;
        private Ralvero.Common.UI.PanelEx pnlScroll;
    }
}
