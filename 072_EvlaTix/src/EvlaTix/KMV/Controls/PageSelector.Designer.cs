namespace EvlaTix.KMV.Controls
{
    partial class PageSelector
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(PageSelector));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.label4 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.labelNextExist = new System.Windows.Forms.Label();
            this.pnlPageButtons = new System.Windows.Forms.Panel();
            this.labelPrevExist = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.btnLast = new EvlaTix.KMLib.Controls.KmButton();
            this.btnNext = new EvlaTix.KMLib.Controls.KmButton();
            this.btnPrev = new EvlaTix.KMLib.Controls.KmButton();
            this.btnFirst = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnLast);
            this.linerPanel1.Controls.Add(this.label4);
            this.linerPanel1.Controls.Add(this.btnNext);
            this.linerPanel1.Controls.Add(this.label1);
            this.linerPanel1.Controls.Add(this.labelNextExist);
            this.linerPanel1.Controls.Add(this.pnlPageButtons);
            this.linerPanel1.Controls.Add(this.labelPrevExist);
            this.linerPanel1.Controls.Add(this.label2);
            this.linerPanel1.Controls.Add(this.btnPrev);
            this.linerPanel1.Controls.Add(this.label3);
            this.linerPanel1.Controls.Add(this.btnFirst);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(1);
            this.linerPanel1.Size = new System.Drawing.Size(353, 30);
            this.linerPanel1.TabIndex = 1;
            // 
            // label4
            // 
            this.linerPanel1.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label4.Location = new System.Drawing.Point(96, 1);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(5, 28);
            this.label4.TabIndex = 42;
            this.label4.Text = "　";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel1.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label1
            // 
            this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label1.Location = new System.Drawing.Point(62, 1);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(12, 28);
            this.label1.TabIndex = 35;
            this.label1.Text = "　";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // labelNextExist
            // 
            this.labelNextExist.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.labelNextExist, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.labelNextExist.Location = new System.Drawing.Point(62, 9);
            this.labelNextExist.Name = "labelNextExist";
            this.labelNextExist.Size = new System.Drawing.Size(0, 12);
            this.labelNextExist.TabIndex = 37;
            this.labelNextExist.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel1.SetVerticalDock(this.labelNextExist, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // pnlPageButtons
            // 
            this.pnlPageButtons.AutoSize = true;
            this.pnlPageButtons.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel1.SetHorizontalDock(this.pnlPageButtons, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.pnlPageButtons.Location = new System.Drawing.Point(62, 5);
            this.pnlPageButtons.MinimumSize = new System.Drawing.Size(0, 20);
            this.pnlPageButtons.Name = "pnlPageButtons";
            this.pnlPageButtons.Size = new System.Drawing.Size(0, 20);
            this.pnlPageButtons.TabIndex = 2;
            this.linerPanel1.SetVerticalDock(this.pnlPageButtons, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // labelPrevExist
            // 
            this.labelPrevExist.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.labelPrevExist, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.labelPrevExist.Location = new System.Drawing.Point(62, 9);
            this.labelPrevExist.Name = "labelPrevExist";
            this.labelPrevExist.Size = new System.Drawing.Size(0, 12);
            this.labelPrevExist.TabIndex = 38;
            this.labelPrevExist.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel1.SetVerticalDock(this.labelPrevExist, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label2
            // 
            this.linerPanel1.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label2.Location = new System.Drawing.Point(50, 1);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(12, 28);
            this.label2.TabIndex = 36;
            this.label2.Text = "　";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel1.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label3
            // 
            this.linerPanel1.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label3.Location = new System.Drawing.Point(23, 1);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(5, 28);
            this.label3.TabIndex = 41;
            this.label3.Text = "　";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel1.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnLast
            // 
            this.btnLast.AutoSize = true;
            this.btnLast.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnLast.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnLast.BackgroundImage")));
            this.btnLast.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnLast.BackgroundSize = 0;
            this.btnLast.DisabledImage = null;
            this.btnLast.Enabled = false;
            this.btnLast.EnabledImage = null;
            this.btnLast.FillColor = System.Drawing.Color.Transparent;
            this.btnLast.FillColor2 = System.Drawing.Color.Transparent;
            this.btnLast.FlatAppearance.BorderSize = 0;
            this.btnLast.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanel1.SetHorizontalDock(this.btnLast, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnLast.Image = ((System.Drawing.Image)(resources.GetObject("btnLast.Image")));
            this.btnLast.Location = new System.Drawing.Point(101, 4);
            this.btnLast.Name = "btnLast";
            this.btnLast.Size = new System.Drawing.Size(22, 22);
            this.btnLast.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnLast.TabIndex = 4;
            this.btnLast.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnLast, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnLast.Click += new System.EventHandler(this.btnPageNo_Click);
            // 
            // btnNext
            // 
            this.btnNext.AutoSize = true;
            this.btnNext.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnNext.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnNext.BackgroundImage")));
            this.btnNext.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnNext.BackgroundSize = 0;
            this.btnNext.DisabledImage = null;
            this.btnNext.Enabled = false;
            this.btnNext.EnabledImage = null;
            this.btnNext.FillColor = System.Drawing.Color.Transparent;
            this.btnNext.FillColor2 = System.Drawing.Color.Transparent;
            this.btnNext.FlatAppearance.BorderSize = 0;
            this.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanel1.SetHorizontalDock(this.btnNext, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnNext.Image = ((System.Drawing.Image)(resources.GetObject("btnNext.Image")));
            this.btnNext.Location = new System.Drawing.Point(74, 4);
            this.btnNext.Name = "btnNext";
            this.btnNext.Size = new System.Drawing.Size(22, 22);
            this.btnNext.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnNext.TabIndex = 3;
            this.btnNext.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnNext, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnNext.Click += new System.EventHandler(this.btnPageNo_Click);
            // 
            // btnPrev
            // 
            this.btnPrev.AutoSize = true;
            this.btnPrev.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnPrev.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnPrev.BackgroundImage")));
            this.btnPrev.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnPrev.BackgroundSize = 0;
            this.btnPrev.DisabledImage = null;
            this.btnPrev.Enabled = false;
            this.btnPrev.EnabledImage = null;
            this.btnPrev.FillColor = System.Drawing.Color.Transparent;
            this.btnPrev.FillColor2 = System.Drawing.Color.Transparent;
            this.btnPrev.FlatAppearance.BorderSize = 0;
            this.btnPrev.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanel1.SetHorizontalDock(this.btnPrev, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnPrev.Image = ((System.Drawing.Image)(resources.GetObject("btnPrev.Image")));
            this.btnPrev.Location = new System.Drawing.Point(28, 4);
            this.btnPrev.Name = "btnPrev";
            this.btnPrev.Size = new System.Drawing.Size(22, 22);
            this.btnPrev.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnPrev.TabIndex = 1;
            this.btnPrev.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnPrev, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnPrev.Click += new System.EventHandler(this.btnPageNo_Click);
            // 
            // btnFirst
            // 
            this.btnFirst.AutoSize = true;
            this.btnFirst.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnFirst.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnFirst.BackgroundImage")));
            this.btnFirst.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnFirst.BackgroundSize = 0;
            this.btnFirst.DisabledImage = null;
            this.btnFirst.Enabled = false;
            this.btnFirst.EnabledImage = null;
            this.btnFirst.FillColor = System.Drawing.Color.Transparent;
            this.btnFirst.FillColor2 = System.Drawing.Color.Transparent;
            this.btnFirst.FlatAppearance.BorderSize = 0;
            this.btnFirst.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanel1.SetHorizontalDock(this.btnFirst, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnFirst.Image = ((System.Drawing.Image)(resources.GetObject("btnFirst.Image")));
            this.btnFirst.Location = new System.Drawing.Point(1, 4);
            this.btnFirst.Name = "btnFirst";
            this.btnFirst.Size = new System.Drawing.Size(22, 22);
            this.btnFirst.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnFirst.TabIndex = 0;
            this.btnFirst.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnFirst, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnFirst.Click += new System.EventHandler(this.btnPageNo_Click);
            // 
            // PageSelector
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.linerPanel1);
            this.Name = "PageSelector";
            this.Size = new System.Drawing.Size(353, 30);
            this.Load += new System.EventHandler(this.PageSelector_Load);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.ResumeLayout(false);
        }

        #endregion

        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private EvlaTix.KMLib.Controls.KmButton btnNext;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel pnlPageButtons;
        private System.Windows.Forms.Label label2;
        private EvlaTix.KMLib.Controls.KmButton btnPrev;
        private System.Windows.Forms.Label labelNextExist;
        private System.Windows.Forms.Label labelPrevExist;
        private EvlaTix.KMLib.Controls.KmButton btnLast;
        private EvlaTix.KMLib.Controls.KmButton btnFirst;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label label3;
    }
}
