namespace EvlaTix.ToolConsultingPlugin.Pages
{
    partial class ItemInfoView
    {
        /// <summary> 
        /// 必要なデザイナ変数です。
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

        #region コンポーネント デザイナで生成されたコード

        /// <summary> 
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を 
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.pnlArrow1 = new System.Windows.Forms.Panel();
            this.pnlArrow2 = new System.Windows.Forms.Panel();
            this.pnlInner = new System.Windows.Forms.Panel();
            this.pnlBottom = new System.Windows.Forms.Panel();
            this.pnlScrollTarget = new System.Windows.Forms.Panel();
            this.trialInfoView = new EvlaTix.ToolConsultingPlugin.Pages.TrialInfoView();
            this.proposalInfoView = new EvlaTix.ToolConsultingPlugin.Pages.ProposalInfoView();
            this.curretInfoView = new EvlaTix.ToolConsultingPlugin.Pages.CurretInfoView();
            this.pnlScroll = new Ralvero.Common.UI.PanelEx();
            this.panel1 = new System.Windows.Forms.Panel();
            this.pnlInner.SuspendLayout();
            this.pnlBottom.SuspendLayout();
            this.pnlScroll.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlArrow1
            // 
            this.pnlArrow1.BackgroundImage = global::EvlaTix.ToolConsultingPlugin.Properties.Resources.ArrowBottom24Blue;
            this.pnlArrow1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.pnlArrow1.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlArrow1.Location = new System.Drawing.Point(0, 280);
            this.pnlArrow1.Name = "pnlArrow1";
            this.pnlArrow1.Size = new System.Drawing.Size(1230, 25);
            this.pnlArrow1.TabIndex = 3;
            // 
            // pnlArrow2
            // 
            this.pnlArrow2.BackgroundImage = global::EvlaTix.ToolConsultingPlugin.Properties.Resources.ArrowBottom24Blue;
            this.pnlArrow2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.pnlArrow2.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlArrow2.Location = new System.Drawing.Point(0, 585);
            this.pnlArrow2.Name = "pnlArrow2";
            this.pnlArrow2.Size = new System.Drawing.Size(1230, 25);
            this.pnlArrow2.TabIndex = 5;
            // 
            // pnlInner
            // 
            this.pnlInner.AutoSize = true;
            this.pnlInner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlInner.Controls.Add(this.pnlBottom);
            this.pnlInner.Controls.Add(this.trialInfoView);
            this.pnlInner.Controls.Add(this.pnlArrow2);
            this.pnlInner.Controls.Add(this.proposalInfoView);
            this.pnlInner.Controls.Add(this.pnlArrow1);
            this.pnlInner.Controls.Add(this.curretInfoView);
            this.pnlInner.Location = new System.Drawing.Point(14, 14);
            this.pnlInner.MinimumSize = new System.Drawing.Size(1230, 0);
            this.pnlInner.Name = "pnlInner";
            this.pnlInner.Size = new System.Drawing.Size(1230, 915);
            this.pnlInner.TabIndex = 7;
            // 
            // pnlBottom
            // 
            this.pnlBottom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.pnlBottom.Controls.Add(this.pnlScrollTarget);
            this.pnlBottom.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlBottom.Location = new System.Drawing.Point(0, 890);
            this.pnlBottom.Name = "pnlBottom";
            this.pnlBottom.Size = new System.Drawing.Size(1230, 25);
            this.pnlBottom.TabIndex = 7;
            // 
            // pnlScrollTarget
            // 
            this.pnlScrollTarget.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.pnlScrollTarget.Dock = System.Windows.Forms.DockStyle.Left;
            this.pnlScrollTarget.Location = new System.Drawing.Point(0, 0);
            this.pnlScrollTarget.Name = "pnlScrollTarget";
            this.pnlScrollTarget.Size = new System.Drawing.Size(10, 25);
            this.pnlScrollTarget.TabIndex = 6;
            // 
            // trialInfoView
            // 
            this.trialInfoView.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.trialInfoView.Dock = System.Windows.Forms.DockStyle.Top;
            this.trialInfoView.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.trialInfoView.Location = new System.Drawing.Point(0, 610);
            this.trialInfoView.MaximumSize = new System.Drawing.Size(700, 10000);
            this.trialInfoView.MinimumSize = new System.Drawing.Size(700, 0);
            this.trialInfoView.Name = "trialInfoView";
            this.trialInfoView.Size = new System.Drawing.Size(700, 280);
            this.trialInfoView.TabIndex = 6;
            // 
            // proposalInfoView
            // 
            this.proposalInfoView.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.proposalInfoView.Dock = System.Windows.Forms.DockStyle.Top;
            this.proposalInfoView.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.proposalInfoView.Location = new System.Drawing.Point(0, 305);
            this.proposalInfoView.MaximumSize = new System.Drawing.Size(1002, 10000);
            this.proposalInfoView.MinimumSize = new System.Drawing.Size(1002, 0);
            this.proposalInfoView.Name = "proposalInfoView";
            this.proposalInfoView.Size = new System.Drawing.Size(1002, 280);
            this.proposalInfoView.TabIndex = 4;
            // 
            // curretInfoView
            // 
            this.curretInfoView.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.curretInfoView.Dock = System.Windows.Forms.DockStyle.Top;
            this.curretInfoView.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.curretInfoView.Location = new System.Drawing.Point(0, 0);
            this.curretInfoView.MaximumSize = new System.Drawing.Size(1230, 10000);
            this.curretInfoView.MinimumSize = new System.Drawing.Size(1230, 270);
            this.curretInfoView.Name = "curretInfoView";
            this.curretInfoView.Size = new System.Drawing.Size(1230, 280);
            this.curretInfoView.TabIndex = 0;
            // 
            // pnlScroll
            // 
            this.pnlScroll.AutoScroll = true;
            this.pnlScroll.AutoScrollControlIntoView = false;
            this.pnlScroll.BackColor = System.Drawing.Color.Transparent;
            this.pnlScroll.BorderColor = System.Drawing.Color.Black;
            this.pnlScroll.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlScroll.BorderWidth = 0;
            this.pnlScroll.Controls.Add(this.pnlInner);
            this.pnlScroll.Curvature = 0;
            this.pnlScroll.Cutting = 0;
            this.pnlScroll.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlScroll.FillColor = System.Drawing.Color.Transparent;
            this.pnlScroll.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlScroll.FillColor2Position = 0.5F;
            this.pnlScroll.FillColor3 = System.Drawing.Color.Empty;
            this.pnlScroll.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlScroll.Location = new System.Drawing.Point(0, 1);
            this.pnlScroll.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlScroll.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlScroll.MouseWheelEnabled = true;
            this.pnlScroll.Name = "pnlScroll";
            this.pnlScroll.Padding = new System.Windows.Forms.Padding(14);
            this.pnlScroll.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlScroll.SeparatorWidth = 1;
            this.pnlScroll.ShowHSeparator = false;
            this.pnlScroll.ShowVSeparator = false;
            this.pnlScroll.Size = new System.Drawing.Size(1280, 979);
            this.pnlScroll.TabIndex = 12;
            this.pnlScroll.UseCurvatureLeftBottom = true;
            this.pnlScroll.UseCurvatureLeftTop = true;
            this.pnlScroll.UseCurvatureRightBottom = true;
            this.pnlScroll.UseCurvatureRightTop = true;
            this.pnlScroll.UseCuttingLeftBottom = true;
            this.pnlScroll.UseCuttingLeftTop = true;
            this.pnlScroll.UseCuttingRightBottom = true;
            this.pnlScroll.UseCuttingRightTop = true;
            // 
            // panel1
            // 
            this.panel1.BackColor = System.Drawing.SystemColors.Highlight;
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1280, 1);
            this.panel1.TabIndex = 8;
            // 
            // ItemInfoView
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.pnlScroll);
            this.Controls.Add(this.panel1);
            this.DoubleBuffered = true;
            this.Name = "ItemInfoView";
            this.Size = new System.Drawing.Size(1280, 980);
            this.Load += new System.EventHandler(this.ItemInfoView_Load);
            this.pnlInner.ResumeLayout(false);
            this.pnlBottom.ResumeLayout(false);
            this.pnlScroll.ResumeLayout(false);
            this.pnlScroll.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion
        private CurretInfoView curretInfoView;
        private System.Windows.Forms.Panel pnlArrow1;
        private ProposalInfoView proposalInfoView;
        private System.Windows.Forms.Panel pnlArrow2;
        private TrialInfoView trialInfoView;
        private System.Windows.Forms.Panel pnlInner;
        private Ralvero.Common.UI.PanelEx pnlScroll;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel pnlScrollTarget;
        private System.Windows.Forms.Panel pnlBottom;
    }
}
