namespace EvlaTix.ToolConsultingPlugin.Pages
{
    partial class TrialInfoView
    {
        /// <summary>必要なデザイナー変数です。</summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>使用中のリソースをすべてクリーンアップします。</summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        /// <summary>デザイナー サポートに必要なメソッドです。</summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(TrialInfoView));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.panel1 = new System.Windows.Forms.Panel();
            this.lblUpdateInfo = new System.Windows.Forms.Label();
            this.btnNextProposal = new EvlaTix.KMLib.Controls.KmButton();
            this.label1 = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.grid = new InfoGrid();
            this.panel1.SuspendLayout();
            this.panel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grid)).BeginInit();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.BackColor = System.Drawing.Color.Olive;
            this.panel1.Controls.Add(this.lblUpdateInfo);
            this.panel1.Controls.Add(this.btnNextProposal);
            this.panel1.Controls.Add(this.label1);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(700, 30);
            this.panel1.TabIndex = 0;
            // 
            // lblUpdateInfo
            // 
            this.lblUpdateInfo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblUpdateInfo.Font = new System.Drawing.Font("MS UI Gothic", 9.75F);
            this.lblUpdateInfo.ForeColor = System.Drawing.Color.White;
            this.lblUpdateInfo.Location = new System.Drawing.Point(150, 0);
            this.lblUpdateInfo.Name = "lblUpdateInfo";
            this.lblUpdateInfo.Size = new System.Drawing.Size(429, 30);
            this.lblUpdateInfo.TabIndex = 5;
            this.lblUpdateInfo.Text = "**** mailaddress@mail.example";
            this.lblUpdateInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // btnNextProposal
            // 
            this.btnNextProposal.AutoSize = true;
            this.btnNextProposal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnNextProposal.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnNextProposal.BackgroundImage")));
            this.btnNextProposal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnNextProposal.BackgroundSize = 0;
            this.btnNextProposal.DisabledImage = null;
            this.btnNextProposal.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnNextProposal.EnabledImage = null;
            this.btnNextProposal.FillColor = System.Drawing.Color.Transparent;
            this.btnNextProposal.FillColor2 = System.Drawing.Color.Transparent;
            this.btnNextProposal.FlatAppearance.BorderSize = 0;
            this.btnNextProposal.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnNextProposal.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnNextProposal.ForeColor = System.Drawing.Color.White;
            this.btnNextProposal.Image = global::EvlaTix.ToolConsultingPlugin.Properties.Resources.Add20;
            this.btnNextProposal.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnNextProposal.Location = new System.Drawing.Point(579, 0);
            this.btnNextProposal.Name = "btnNextProposal";
            this.btnNextProposal.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnNextProposal.Size = new System.Drawing.Size(121, 30);
            this.btnNextProposal.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnNextProposal.TabIndex = 2;
            this.btnNextProposal.Text = "||追加提案||";
            this.btnNextProposal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnNextProposal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnNextProposal.UseVisualStyleBackColor = true;
            this.btnNextProposal.Click += new System.EventHandler(this.btnNextProposal_Click);
            // 
            // label1
            // 
            this.label1.Dock = System.Windows.Forms.DockStyle.Left;
            this.label1.ForeColor = System.Drawing.Color.White;
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(150, 30);
            this.label1.TabIndex = 0;
            this.label1.Text = "||試削り||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.grid);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(0, 30);
            this.panel2.Name = "panel2";
            this.panel2.Padding = new System.Windows.Forms.Padding(8);
            this.panel2.Size = new System.Drawing.Size(700, 250);
            this.panel2.TabIndex = 1;
            // 
            // grid
            // 
            this.grid.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.grid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.grid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grid.DoubleBuffered = true;
            this.grid.HideSelection = false;
            this.grid.Location = new System.Drawing.Point(8, 8);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.grid.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.grid.Name = "grid";
            this.grid.ReadOnlyCellSkip = false;
            this.grid.RowTemplate.Height = 21;
            this.grid.Size = new System.Drawing.Size(684, 234);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.grid.SortOption = dataGridViewSortOption1;
            this.grid.TabIndex = 1;
            this.grid.UseEditMenu = false;
            this.grid.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Info;
            this.grid.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.grid_CellDoubleClick);
            // 
            // TrialInfoView
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.Controls.Add(this.panel2);
            this.Controls.Add(this.panel1);
            this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.MaximumSize = new System.Drawing.Size(700, 10000);
            this.MinimumSize = new System.Drawing.Size(700, 0);
            this.Name = "TrialInfoView";
            this.Size = new System.Drawing.Size(700, 280);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.grid)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel panel2;
        private InfoGrid grid;
        private EvlaTix.KMLib.Controls.KmButton btnNextProposal;
        private System.Windows.Forms.Label lblUpdateInfo;
    }
}
