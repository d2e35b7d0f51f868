namespace EvlaTix.McAccidentStatusPlugin
{
    partial class McAccident2DocumentForm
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

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(McAccident2DocumentForm));
            this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
            this.panel15 = new System.Windows.Forms.Panel();
            this.btnCancelOrClose = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlDocs = new Ralvero.Common.UI.LinerPanel();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.btnOk);
            this.pnlMenu.Controls.Add(this.panel15);
            this.pnlMenu.Controls.Add(this.btnCancelOrClose);
            this.pnlMenu.Location = new System.Drawing.Point(0, 621);
            this.pnlMenu.Size = new System.Drawing.Size(1006, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlDocs);
            this.pnlMain.Size = new System.Drawing.Size(1006, 613);
            // 
            // btnOk
            // 
            this.btnOk.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOk.BackgroundImage")));
            this.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOk.BackgroundSize = 0;
            this.btnOk.DisabledImage = null;
            this.btnOk.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnOk.EnabledImage = null;
            this.btnOk.FillColor = System.Drawing.Color.Transparent;
            this.btnOk.FillColor2 = System.Drawing.Color.Transparent;
            this.btnOk.Location = new System.Drawing.Point(794, 2);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(100, 36);
            this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnOk.TabIndex = 4;
            this.btnOk.Text = "OK";
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // panel15
            // 
            this.panel15.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel15.Location = new System.Drawing.Point(894, 2);
            this.panel15.Name = "panel15";
            this.panel15.Size = new System.Drawing.Size(10, 36);
            this.panel15.TabIndex = 5;
            // 
            // btnCancelOrClose
            // 
            this.btnCancelOrClose.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancelOrClose.BackgroundImage")));
            this.btnCancelOrClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancelOrClose.BackgroundSize = 0;
            this.btnCancelOrClose.DisabledImage = null;
            this.btnCancelOrClose.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnCancelOrClose.EnabledImage = null;
            this.btnCancelOrClose.FillColor = System.Drawing.Color.Transparent;
            this.btnCancelOrClose.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCancelOrClose.Location = new System.Drawing.Point(904, 2);
            this.btnCancelOrClose.Name = "btnCancelOrClose";
            this.btnCancelOrClose.Size = new System.Drawing.Size(100, 36);
            this.btnCancelOrClose.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnCancelOrClose.TabIndex = 3;
            this.btnCancelOrClose.Text = "||キャンセル||";
            this.btnCancelOrClose.UseVisualStyleBackColor = true;
            this.btnCancelOrClose.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // pnlDocs
            // 
            this.pnlDocs.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlDocs.Header.FontSize = 0F;
            this.pnlDocs.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlDocs.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlDocs.Header.Text = "";
            this.pnlDocs.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlDocs.Header.Visible = false;
            this.pnlDocs.Header.Width = 150;
            this.pnlDocs.Location = new System.Drawing.Point(0, 0);
            this.pnlDocs.Name = "pnlDocs";
            this.pnlDocs.Padding = new System.Windows.Forms.Padding(3);
            this.pnlDocs.Size = new System.Drawing.Size(1006, 613);
            this.pnlDocs.TabIndex = 0;
            this.pnlDocs.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlDocs.UnderlineVisible = false;
            // 
            // McAccident2DocumentForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1006, 661);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable;
            this.Name = "McAccident2DocumentForm";
            this.Text = "||資料登録||";
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private EvlaTix.KMLib.Controls.KmButton btnOk;
        private System.Windows.Forms.Panel panel15;
        private EvlaTix.KMLib.Controls.KmButton btnCancelOrClose;
        private Ralvero.Common.UI.LinerPanel pnlDocs;
    }
}
