namespace EvlaTix.CalcCutConditionOnHob {
    partial class ErrInfoFrm {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent() {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ErrInfoFrm));
            this.lpErrorButtons = new Ralvero.Common.UI.LinerPanel();
            this.btnClose = new EvlaTix.KMLib.Controls.KmButton();
            this.lblErrorTitle = new System.Windows.Forms.Label();
            this.txtMsg = new System.Windows.Forms.RichTextBox();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.lpErrorButtons.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.lpErrorButtons);
            this.pnlMenu.Location = new System.Drawing.Point(0, 410);
            this.pnlMenu.Size = new System.Drawing.Size(800, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.txtMsg);
            this.pnlMain.Controls.Add(this.lblErrorTitle);
            this.pnlMain.Size = new System.Drawing.Size(800, 402);
            // 
            // lpErrorButtons
            // 
            this.lpErrorButtons.Controls.Add(this.btnClose);
            this.lpErrorButtons.Dock = System.Windows.Forms.DockStyle.Right;
            this.lpErrorButtons.Header.FontSize = 0F;
            this.lpErrorButtons.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpErrorButtons.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpErrorButtons.Header.Text = "";
            this.lpErrorButtons.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpErrorButtons.Header.Visible = false;
            this.lpErrorButtons.Header.Width = 150;
            this.lpErrorButtons.Location = new System.Drawing.Point(598, 2);
            this.lpErrorButtons.Name = "lpErrorButtons";
            this.lpErrorButtons.Size = new System.Drawing.Size(200, 36);
            this.lpErrorButtons.TabIndex = 0;
            this.lpErrorButtons.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpErrorButtons.UnderlineVisible = false;
            // 
            // btnClose
            // 
            this.btnClose.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClose.BackgroundImage")));
            this.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnClose.BackgroundSize = 0;
            this.btnClose.DisabledImage = null;
            this.btnClose.EnabledImage = null;
            this.btnClose.FillColor = System.Drawing.Color.Transparent;
            this.btnClose.FillColor2 = System.Drawing.Color.Transparent;
            this.lpErrorButtons.SetHorizontalDock(this.btnClose, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnClose.Location = new System.Drawing.Point(72, 0);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(128, 36);
            this.btnClose.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnClose.TabIndex = 0;
            this.btnClose.Text = "||閉じる||";
            this.btnClose.UseVisualStyleBackColor = true;
            this.lpErrorButtons.SetVerticalDock(this.btnClose, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // lblErrorTitle
            // 
            this.lblErrorTitle.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(128)))));
            this.lblErrorTitle.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblErrorTitle.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblErrorTitle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblErrorTitle.Location = new System.Drawing.Point(0, 0);
            this.lblErrorTitle.Name = "lblErrorTitle";
            this.lblErrorTitle.Size = new System.Drawing.Size(800, 35);
            this.lblErrorTitle.TabIndex = 0;
            this.lblErrorTitle.Text = "||演算時に以下の問題があります、確認し修正を行ってください||";
            this.lblErrorTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // txtMsg
            // 
            this.txtMsg.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtMsg.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.txtMsg.Location = new System.Drawing.Point(0, 35);
            this.txtMsg.Name = "txtMsg";
            this.txtMsg.ReadOnly = true;
            this.txtMsg.Size = new System.Drawing.Size(800, 367);
            this.txtMsg.TabIndex = 1;
            this.txtMsg.Text = "";
            // 
            // ErrInfoFrm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(9F, 16F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(800, 450);
            this.Name = "ErrInfoFrm";
            this.Text = "||エラー一覧||";
            this.Load += new System.EventHandler(this.ErrInfoFrm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.lpErrorButtons.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion

        private Ralvero.Common.UI.LinerPanel lpErrorButtons;
        private EvlaTix.KMLib.Controls.KmButton btnClose;
        private System.Windows.Forms.RichTextBox txtMsg;
        private System.Windows.Forms.Label lblErrorTitle;
    }
}
