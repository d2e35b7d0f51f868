namespace EvlaTix.ToolLifeMonitor.Forms
{
    partial class ToolLifeResetEnabledForm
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ToolLifeResetEnabledForm));
            this.label1 = new System.Windows.Forms.Label();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.panel2 = new System.Windows.Forms.Panel();
            this.btnNo = new EvlaTix.KMLib.Controls.KmButton();
            this.label3 = new System.Windows.Forms.Label();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnYes = new EvlaTix.KMLib.Controls.KmButton();
            this.lblYes = new System.Windows.Forms.Label();
            this.panel3 = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.panel6 = new System.Windows.Forms.Panel();
            this.btnYes2 = new EvlaTix.KMLib.Controls.KmButton();
            this.label5 = new System.Windows.Forms.Label();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel2.SuspendLayout();
            this.panel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.panel6.SuspendLayout();
            this.SuspendLayout();
            //
            // pnlMain
            //
            this.pnlMain.Controls.Add(this.linerPanel2);
            this.pnlMain.Controls.Add(this.panel4);
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Controls.Add(this.panel3);
            this.pnlMain.Controls.Add(this.label1);
            this.pnlMain.Padding = new System.Windows.Forms.Padding(30);
            this.pnlMain.Size = new System.Drawing.Size(734, 353);
            //
            // label1
            //
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Location = new System.Drawing.Point(30, 30);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(674, 40);
            this.label1.TabIndex = 0;
            this.label1.Text = "||工具寿命リセットが可能になります。切り替えますか。||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            //
            // linerPanel1
            //
            this.linerPanel1.Controls.Add(this.panel2);
            this.linerPanel1.Controls.Add(this.panel1);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(30, 110);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(674, 80);
            this.linerPanel1.TabIndex = 1;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            //
            // panel2
            //
            this.panel2.Controls.Add(this.btnNo);
            this.panel2.Controls.Add(this.label3);
            this.linerPanel1.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel2.Location = new System.Drawing.Point(337, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(337, 80);
            this.panel2.TabIndex = 2;
            this.linerPanel1.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            //
            // btnNo
            //
            this.btnNo.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnNo.BackgroundImage")));
            this.btnNo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnNo.BackgroundSize = 0;
            this.btnNo.DisabledImage = null;
            this.btnNo.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnNo.EnabledImage = null;
            this.btnNo.FillColor = System.Drawing.Color.Transparent;
            this.btnNo.FillColor2 = System.Drawing.Color.Transparent;
            this.btnNo.Location = new System.Drawing.Point(87, 0);
            this.btnNo.Name = "btnNo";
            this.btnNo.Padding = new System.Windows.Forms.Padding(10);
            this.btnNo.Size = new System.Drawing.Size(250, 64);
            this.btnNo.Style = Ralvero.Common.UI.ButtonStyle.Image;
            this.btnNo.TabIndex = 1;
            this.btnNo.Text = "NO";
            this.btnNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnNo.UseVisualStyleBackColor = true;
            this.btnNo.Click += new System.EventHandler(this.btnNo_Click);
            //
            // label3
            //
            this.label3.AutoSize = true;
            this.label3.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.label3.Location = new System.Drawing.Point(0, 64);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(0, 16);
            this.label3.TabIndex = 0;
            //
            // panel1
            //
            this.panel1.Controls.Add(this.btnYes);
            this.panel1.Controls.Add(this.lblYes);
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(337, 80);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            //
            // btnYes
            //
            this.btnYes.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnYes.BackgroundImage")));
            this.btnYes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnYes.BackgroundSize = 0;
            this.btnYes.DisabledImage = null;
            this.btnYes.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnYes.EnabledImage = null;
            this.btnYes.FillColor = System.Drawing.Color.Transparent;
            this.btnYes.FillColor2 = System.Drawing.Color.Transparent;
            this.btnYes.Location = new System.Drawing.Point(0, 0);
            this.btnYes.Name = "btnYes";
            this.btnYes.Padding = new System.Windows.Forms.Padding(10);
            this.btnYes.Size = new System.Drawing.Size(250, 64);
            this.btnYes.Style = Ralvero.Common.UI.ButtonStyle.Image;
            this.btnYes.TabIndex = 1;
            this.btnYes.Text = "||YES  {0}分間のみ||";
            this.btnYes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnYes.UseVisualStyleBackColor = true;
            this.btnYes.Click += new System.EventHandler(this.btnYes_Click);
            //
            // lblYes
            //
            this.lblYes.AutoSize = true;
            this.lblYes.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.lblYes.Location = new System.Drawing.Point(0, 64);
            this.lblYes.Name = "lblYes";
            this.lblYes.Size = new System.Drawing.Size(208, 16);
            this.lblYes.TabIndex = 0;
            this.lblYes.Text = "||※{0}分後に不可に戻ります。||";
            //
            // panel3
            //
            this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel3.Location = new System.Drawing.Point(30, 70);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(674, 40);
            this.panel3.TabIndex = 2;
            //
            // panel4
            //
            this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel4.Location = new System.Drawing.Point(30, 190);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(674, 40);
            this.panel4.TabIndex = 3;
            //
            // linerPanel2
            //
            this.linerPanel2.Controls.Add(this.panel6);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(30, 230);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(674, 80);
            this.linerPanel2.TabIndex = 4;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            //
            // panel6
            //
            this.panel6.Controls.Add(this.btnYes2);
            this.panel6.Controls.Add(this.label5);
            this.linerPanel2.SetHorizontalDock(this.panel6, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel6.Location = new System.Drawing.Point(0, 0);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(674, 80);
            this.panel6.TabIndex = 0;
            this.linerPanel2.SetVerticalDock(this.panel6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            //
            // btnYes2
            //
            this.btnYes2.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnYes2.BackgroundImage")));
            this.btnYes2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnYes2.BackgroundSize = 0;
            this.btnYes2.DisabledImage = null;
            this.btnYes2.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnYes2.EnabledImage = null;
            this.btnYes2.FillColor = System.Drawing.Color.Transparent;
            this.btnYes2.FillColor2 = System.Drawing.Color.Transparent;
            this.btnYes2.Location = new System.Drawing.Point(0, 0);
            this.btnYes2.Name = "btnYes2";
            this.btnYes2.Padding = new System.Windows.Forms.Padding(10);
            this.btnYes2.Size = new System.Drawing.Size(250, 64);
            this.btnYes2.Style = Ralvero.Common.UI.ButtonStyle.Image;
            this.btnYes2.TabIndex = 1;
            this.btnYes2.Text = "||YES　可能状態を保持||";
            this.btnYes2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnYes2.UseVisualStyleBackColor = true;
            this.btnYes2.Click += new System.EventHandler(this.btnYes2_Click);
            //
            // label5
            //
            this.label5.AutoSize = true;
            this.label5.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.label5.ForeColor = System.Drawing.Color.Yellow;
            this.label5.Location = new System.Drawing.Point(0, 64);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(375, 16);
            this.label5.TabIndex = 0;
            this.label5.Text = "||※誤操作防止のため可能状態の保持は推奨しません。||";
            //
            // ToolLifeResetEnabledForm
            //
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(734, 361);
            this.MenuPanelVisible = false;
            this.Name = "ToolLifeResetEnabledForm";
            this.Text = "||工具寿命リセット設定||";
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.panel2.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.panel6.ResumeLayout(false);
            this.panel6.PerformLayout();
            this.ResumeLayout(false);
        }

        #endregion

        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Panel panel2;
        private KMLib.Controls.KmButton btnNo;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Panel panel1;
        private KMLib.Controls.KmButton btnYes;
        private System.Windows.Forms.Label lblYes;
        private System.Windows.Forms.Panel panel3;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Panel panel6;
        private KMLib.Controls.KmButton btnYes2;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Panel panel4;
    }
}
