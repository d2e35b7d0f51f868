namespace EvlaTix.McAccidentStatusPlugin
{
    partial class McAccident2DocumentInfosView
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(McAccident2DocumentInfosView));
            this.capName = new Ralvero.Common.UI.Caption();
            this.panel12 = new System.Windows.Forms.Panel();
            this.btnAdd = new EvlaTix.KMLib.Controls.KmButton();
            this.lblNothing = new System.Windows.Forms.Label();
            this.pnlDocs = new System.Windows.Forms.Panel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // capName
            // 
            this.capName.CaptionBackColor = System.Drawing.Color.Empty;
            this.capName.Dock = System.Windows.Forms.DockStyle.Top;
            this.capName.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.capName.Location = new System.Drawing.Point(0, 0);
            this.capName.Name = "capName";
            this.capName.Size = new System.Drawing.Size(500, 40);
            this.capName.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.capName.TabIndex = 1;
            this.capName.TabStop = false;
            this.capName.Text = "***";
            // 
            // panel12
            // 
            this.panel12.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel12.Location = new System.Drawing.Point(0, 40);
            this.panel12.Name = "panel12";
            this.panel12.Size = new System.Drawing.Size(38, 73);
            this.panel12.TabIndex = 2;
            // 
            // btnAdd
            // 
            this.btnAdd.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAdd.BackgroundImage")));
            this.btnAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAdd.BackgroundSize = 0;
            this.btnAdd.DisabledImage = null;
            this.btnAdd.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnAdd.EnabledImage = null;
            this.btnAdd.FillColor = System.Drawing.Color.Transparent;
            this.btnAdd.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAdd.FlatAppearance.BorderSize = 0;
            this.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnAdd.Image = ((System.Drawing.Image)(resources.GetObject("btnAdd.Image")));
            this.btnAdd.Location = new System.Drawing.Point(372, 0);
            this.btnAdd.Name = "btnAdd";
            this.btnAdd.Size = new System.Drawing.Size(90, 31);
            this.btnAdd.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnAdd.TabIndex = 0;
            this.btnAdd.Text = "||追加||";
            this.btnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnAdd.UseVisualStyleBackColor = true;
            this.btnAdd.Click += new System.EventHandler(this.btnAdd_Click);
            // 
            // lblNothing
            // 
            this.lblNothing.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblNothing.ForeColor = System.Drawing.Color.Gray;
            this.lblNothing.Location = new System.Drawing.Point(38, 40);
            this.lblNothing.Name = "lblNothing";
            this.lblNothing.Size = new System.Drawing.Size(462, 40);
            this.lblNothing.TabIndex = 4;
            this.lblNothing.Text = "||未登録||";
            this.lblNothing.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // pnlDocs
            // 
            this.pnlDocs.AutoSize = true;
            this.pnlDocs.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlDocs.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlDocs.Location = new System.Drawing.Point(38, 80);
            this.pnlDocs.Name = "pnlDocs";
            this.pnlDocs.Size = new System.Drawing.Size(462, 0);
            this.pnlDocs.TabIndex = 5;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.btnAdd);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(38, 80);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(462, 31);
            this.panel1.TabIndex = 0;
            // 
            // McAccident2DocumentInfosView
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoScroll = true;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.pnlDocs);
            this.Controls.Add(this.lblNothing);
            this.Controls.Add(this.panel12);
            this.Controls.Add(this.capName);
            this.MinimumSize = new System.Drawing.Size(500, 0);
            this.Name = "McMaintenanceDocumentInfosView";
            this.Size = new System.Drawing.Size(500, 113);
            this.panel1.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private Ralvero.Common.UI.Caption capName;
        private System.Windows.Forms.Panel panel12;
        private EvlaTix.KMLib.Controls.KmButton btnAdd;
        private System.Windows.Forms.Label lblNothing;
        private System.Windows.Forms.Panel pnlDocs;
        private System.Windows.Forms.Panel panel1;
    }
}
